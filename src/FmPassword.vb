' Checks a typed password against an encrypted one read from the registry, with wMsg choosing
' which registry entry is used, and reports the outcome through LoginSucceeded. The caller sets
' wMsg before showing the form and reads LoginSucceeded after it closes. On a match with the
' checkbox ticked, fmAddPas opens with the same wMsg before this form closes.
Option Strict Off
Option Explicit On
Friend Class FmPassword
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' "P", "M" and "E" each select their own registry entry; any other value, Nothing included,
    ''' falls to "APassword".
    ''' </summary>
    Public wMsg As String
    Public LoginSucceeded As Boolean = False

    Private Sub FmPassword_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Only "P" replaces the prompt text; other modes keep the designer's label.
        If wMsg = "P" Then
            LDescription.Text = "Enter password to access client history."
        End If

    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        LoginSucceeded = False
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click

        System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "password.htm")
    End Sub

    Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
        Dim wPass As String
        Dim fMuPass As fmAddPas

        If wMsg = "P" Then

            wPass = Security.DecryptPassword(GetReg("PPassword", ""))
        ElseIf wMsg = "M" Then
            wPass = Security.DecryptPassword(GetReg("Password", " "))
        ElseIf wMsg = "E" Then
            wPass = Security.DecryptPassword(GetReg("EPassword", " "))
        Else
            wPass = Security.DecryptPassword(GetReg("APassword", " "))

        End If

        ' With the default binary compare this match is exact and case-sensitive.
        If EnPassword.Text = wPass Then
            LoginSucceeded = True

            If CBPassword.CheckState <> 0 Then
                fMuPass = New fmAddPas
                fMuPass.wMsg = wMsg
                fMuPass.ShowDialog(Me)
                fMuPass.Dispose()
            End If
            Me.Close()
        Else
            MsgBox("Invalid Password, try again!", MsgBoxStyle.OkOnly, Title:=Security.Title)
            EnPassword.Focus()
            ' Home then Shift+End selects the whole entry, so the next attempt overwrites it.
            System.Windows.Forms.SendKeys.Send("{Home}+{End}")
        End If

    End Sub

End Class
