' Collects the sender, To, CC and BCC addresses for emailing a client's exercise program, then
' hands the send to a progress dialog. On load it fills the subject and sender from rptSettings
' and the practitioner data, and seeds To from the client's history and CC from a registry
' setting. Typed addresses are checked and moved from EnAddress into one of three list boxes.
' Sending checks the sender and To list and warns when no mail server is set. Only if FmProgress
' is not cancelled are the history, audit entry and practitioner email saved and the form closed.
Option Strict Off
Option Explicit On
Imports TXTextControl


Friend Class FmEmail
	Inherits System.Windows.Forms.Form
	
	Dim LBox As String
    ''' <summary>
    ''' Set to True only by the Cancel button; a successful send also closes the form but leaves it
    ''' False.
    ''' </summary>
    Public CancelFlag As Boolean = False
    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads IssuedBy and ClientName from it.
    ''' </summary>
    Public rptSettings As CRptSettings
	
    Sub ABDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABDelete.Click
        Dim Temp As ListBox
        ' Late-bound lookup of the control that the owning menu was opened over, so one handler
        ' can delete from whichever list box the menu is attached to.
        Temp = eventSender.Parent.SourceControl

        If Temp.SelectedIndex < 0 Then
            MsgBox("An email address must be selected before it can be deleted.", , Security.Title)
            Exit Sub
        End If

        Temp.Items.RemoveAt(Temp.SelectedIndex)

    End Sub
	
    Private Sub FmEmail_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim SQLStr As String
        Dim rsTemp As New CADORecordset
        Dim DsRow As DataRow


        EnSubject.Text = "Your Exercise Program from: " & rptSettings.IssuedBy

        DsPractitioner.MoveFirst()

        'Get email from the practitioner table
        DsRow = DsPractitioner.Find("Practitioner_Name = '" & Replace(Trim(rptSettings.IssuedBy), "'", "''") & "'")
        ' With no matching practitioner the sender stays blank, and PBEmail_Click refuses to send
        ' until a valid one is typed.
        If DsRow Is Nothing Then
            EnFromEmail.Text = ""
        Else
            EnFromEmail.Text = IIf(IsDBNull(DsRow("Email")), "", DsRow("Email"))
        End If

        'Look up the client in the history list
        SQLStr = "Select Email from History where "
        ' Quotes are doubled so a name such as O'Brien keeps the SQL valid, and Len(Email) > 1
        ' skips empty or one-character entries.
        SQLStr = SQLStr & "Last_Name = '" & Replace(rptSettings.ClientName, "'", "''") & "' and Len(Email) > 1"
        rsTemp.Open(SQLStr, DB, "", False)
        ' Only the first matching history row is used, so at most one To address is pre-filled.
        If Not rsTemp.EOF Then
            If Not IsDBNull(rsTemp.Fields(0).Value) Then
                LBTo.Items.Add(rsTemp.Fields(0).Value)
            End If
        End If
        rsTemp.Close()

        'Check to see if there is a registration entry for the email CC
        If Len(GetReg("CC", "")) > 0 Then
            LBCC.Items.Add(GetReg("CC", ""))
        End If

	End Sub
	
	
	
    Private Sub PBBCC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBBCC.Click

        If ValidEmail(EnAddress.Text) Then
            LBBCC.Items.Add(Trim(EnAddress.Text))
            EnAddress.Text = ""
        Else
            MsgBox("You must enter a valid email address", , Security.Title)
        End If

    End Sub
	
    Private Sub PBCC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCC.Click

        If ValidEmail(EnAddress.Text) Then
            LBCC.Items.Add(Trim(EnAddress.Text))
            EnAddress.Text = ""
        Else
            MsgBox("You must enter a valid email address", , Security.Title)
        End If

    End Sub
	
    Private Sub PBEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBEmail.Click
        Dim Ser As String
        Dim GiveErrMsg As Boolean
        Dim Progress As FmProgress
        Dim SQLStr As String

        If ValidEmail(EnFromEmail.Text) = False Then
            MsgBox("You must enter a valid From Email address.", , Security.Title)
            Exit Sub
        End If

        If LBTo.Items.Count = 0 Then
            MsgBox("You must enter a valid To email address.", , Security.Title)
            Exit Sub
        End If

        Ser = GetReg("MailServer", "")

        If Ser = "" Then
            ' GiveErrMsg is True when the user answers No, which aborts the send.
            GiveErrMsg = MsgBox("You have not specified a mail server. If you wish to continue the program will attempt to email the program.  Many email services will block the message because a server has not been specified. Do you wish to continue?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.No
            If GiveErrMsg = True Then Exit Sub
        End If

        Progress = New FmProgress
        Progress.rptSettings = rptSettings
        Progress.ParentForm = Me
        ' Blocks until the progress dialog closes; its CancelFlag then decides whether anything is
        ' saved.
        Progress.ShowDialog(Me)
        If Progress.CancelFlag = False Then
            ' The first To entry becomes the client's stored email before the history is saved.
            rptSettings.Exercises.Email = LBTo.Items(0)
            rptSettings.Exercises.SaveHistory(rptSettings.PrintBlanks)
            Audit.Add("Exercise Program emailed for " & rptSettings.ClientName & ".")

            ' Save the 'from email' to the practitioner table
            SQLStr = "Update Practitioner Set Email = '" & Replace(EnFromEmail.Text, "'", "''") & "' where Practitioner_Name = '"
            ' The row is matched on the exercises' Practitioner_Name, which may differ from the
            ' IssuedBy name used on load.
            SQLStr = SQLStr & Replace(rptSettings.Exercises.Practitioner_Name, "'", "''") & "'"
            DC.Execute(SQLStr)

            Me.Close()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here on
        ' both the sent and cancelled paths.
        Progress.Dispose()

    End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "email_exprogram.htm")
	End Sub
	
    Private Sub PBSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSet.Click
        Dim SettingsForm As FmSet

        SettingsForm = New FmSet
        SettingsForm.MailSet = True
        SettingsForm.ShowDialog()

    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        CancelFlag = True
        Me.Close()
    End Sub
	
    Private Sub PBTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBTo.Click

        ' Invalid input stays in EnAddress so it can be corrected; valid input is trimmed, added
        ' and the box cleared, as in the CC and BCC handlers.
        If ValidEmail(EnAddress.Text) Then
            LBTo.Items.Add(Trim(EnAddress.Text))
            EnAddress.Text = ""
        Else
            MsgBox("You must enter a valid email address", , Security.Title)
        End If
    End Sub
End Class
