' Lets a user type a password twice and, only when both entries match, stores its encrypted form
' in a registry value picked by wMsg. Callers set wMsg before showing the form and read
' LoginSucceeded after it closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class fmAddPas
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' "M", "A" and "E" pick Password, APassword and EPassword. Any other value, "P" included,
	''' picks PPassword, and "P" also changes the caption.
	''' </summary>
	Public wMsg As String
	Public LoginSucceeded As Boolean = False


	Private Sub fmAddPas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		If wMsg = "P" Then
			Me.Text = "Enter your password to access client history."
		End If

	End Sub

	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Me.Close()
	End Sub

	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "Specify_a_Password_for_a_User.htm")
	End Sub


	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click

		' The entries are compared untrimmed, so "ab " and "ab" are rejected even though the saved
		' value is trimmed.
		If ENPass1.Text = EnPass2.Text Then
			If wMsg = "M" Then
				SetReg("Password", Security.CryptPassword(Trim(ENPass1.Text)))
			ElseIf wMsg = "A" Then
				SetReg("APassword", Security.CryptPassword(Trim(ENPass1.Text)))
			ElseIf wMsg = "E" Then
				SetReg("EPassword", Security.CryptPassword(Trim(ENPass1.Text)))
			Else
				SetReg("PPassword", Security.CryptPassword(Trim(ENPass1.Text)))
			End If
			LoginSucceeded = True
			Me.Close()
		Else
			MsgBox("Passwords do not match, try again!", MsgBoxStyle.OkOnly, Security.Title)
			ENPass1.Focus()
			' Selects all of the first entry so retyping replaces it.
			SendKeys.Send("{Home}+{End}")
		End If

	End Sub

End Class
