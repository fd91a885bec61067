Option Strict Off
Option Explicit On
''' <summary>
''' Registration dialog: passes the code the user types to the Security object and reports the result.
''' </summary>
Friend Class FmSerial
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True once the code has been accepted; CSecurity.Register() reads it after the dialog.
    ''' </summary>
    Public Register As Boolean = False
    ''' <summary>
    ''' Set before showing: the code adds modules to the registered copy.
    ''' </summary>
    Public AddModule As Boolean = False
    ''' <summary>
    ''' Set before showing: the code upgrades the registered copy.
    ''' </summary>
    Public Upgrade As Boolean = False

    Private Sub FmSerial_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = Security.Title & " Registration"
        If AddModule Then
            LDescription.Text = "Please enter the code for the new modules."
        ElseIf Upgrade Then
            LDescription.Text = "Please enter the upgrade code."
        Else
            LDescription.Text = "Please enter the registration code for " & Security.Title & "."
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Register = False
        Me.Close()
    End Sub

    Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
        Dim S As String = Trim(EnCode.Text)

        If AddModule Then
            Register = Security.AddModule(S)
        ElseIf Upgrade Then
            Register = Security.Upgrade(S)
        Else
            Register = Security.Register(S)
        End If

        If Not Register Then
            MsgBox("Invalid Code.  Please try again.", , Security.Title)
            EnCode.Focus()
            EnCode.SelectAll()
        ElseIf AddModule Or Upgrade Then
            ' The new code is stored; the running copy keeps its modules until the next start.
            MsgBox("The code has been accepted. Restart " & Security.Title & " to use it.", , Security.Title)
            Me.Close()
        Else
            MsgBox("Thank you for registering " & Security.Title & ".", , Security.Title)
            Me.Close()
        End If
    End Sub
End Class
