Option Strict Off
Option Explicit On
''' <summary>
''' Dialog for adding or editing one row in ProUser. The caller sets UserId before showing it, where
''' an empty value means add mode, and reads CancelFlag after it closes.
''' </summary>
Public Class FmAddUser
    Inherits System.Windows.Forms.Form 
    ''' <summary>
    ''' An empty value selects add mode. Otherwise it names the row being edited, and it is the key
    ''' later used to delete that row on OK.
    ''' </summary>
    Public UserId As String = ""
    ''' <summary>
    ''' Stays True unless OK reaches the insert, so closing through Cancel or the window frame
    ''' reports a cancel.
    ''' </summary>
    Public CancelFlag As Boolean = True

    Private Sub FmAddUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Rs As New CADORecordset
        ' A new user defaults to the administrator type.
        If UserId = "" Then
            RBAdmin.Checked = True
        Else
            ' In edit mode the id box is locked, so EnUserId.Text always equals UserId when the
            ' row is rewritten on OK.
            EnUserId.Enabled = False
            Dim Sql As String = "Select UserName, Password, Question, UserType from ProUser where UserId = '"
            Sql = Sql + UserId + "'"
            Rs.Open(Sql, DB, "", False)

            EnUserId.Text = UserId
            EnUserName.Text = Rs.Fields("UserName").value
            ' Question may be null in the table, and that shows as an empty box.
            EnRemember.Text = IIf(IsDBNull(Rs.Fields("Question").value), "", Rs.Fields("Question").value)
            EnPassword1.Text = Rs.Fields("Password").value
            EnPassword2.Text = Rs.Fields("Password").value
            ' Any UserType other than "A" is shown as a regular user.
            If Rs.Fields("UserType").value = "A" Then
                RBAdmin.Checked = True
            Else
                RBUser.Checked = True
            End If
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        Dim Rs As New CADORecordset

        ' Every field is rewritten through DeQuote before validation, so the processed text is
        ' what gets checked, stored and left visible if a check fails.
        EnUserId.Text = DeQuote(EnUserId.Text, False)
        EnUserName.Text = DeQuote(EnUserName.Text, False)
        EnRemember.Text = DeQuote(EnRemember.Text, False)
        EnPassword1.Text = DeQuote(EnPassword1.Text, False)
        EnPassword2.Text = DeQuote(EnPassword2.Text, False)

        ' Checks run in order. The first failure shows a message and returns with the form still
        ' open and no database change made.
        If EnUserName.TextLength = 0 Then
            MsgBox("A User Name must be entered.", , Security.Title)
            Exit Sub
        End If

        If EnUserId.TextLength = 0 Then
            MsgBox("A User Id must be entered.", , Security.Title)
            Exit Sub
        End If

        If EnPassword1.TextLength = 0 Then
            MsgBox("A password must be entered.", , Security.Title)
            Exit Sub
        End If

        If EnPassword1.Text <> EnPassword2.Text Then
            MsgBox("The passwords must match.", , Security.Title)
            Exit Sub
        End If

        ' A duplicate check is needed only when adding. For example, adding "jsmith" when a row
        ' with that id exists gives a count of 1, so the save is refused.
        If UserId.Length = 0 Then
            Dim Cmd As New OleDb.OleDbCommand("Select count(*) from ProUser where UserId = ?", DB)
            Cmd.Parameters.AddWithValue("@UserId", EnUserId.Text)
            If Cmd.ExecuteScalar() > 0 Then
                MsgBox("This User Id is already in use.", , Security.Title)
                Exit Sub
            End If
        End If

        ' A regular user can be saved only if some other row is an administrator. If this user is
        ' the only administrator, the query hits EOF and the save is refused.
        If RBUser.Checked Then
            Dim Sql As String = "Select UserId from ProUser where UserType = 'A' and UserId <> '"
            Sql = Sql + EnUserId.Text + "'"
            Rs.Open(Sql, DB, "", False)

            If Rs.EOF Then
                MsgBox("At least one user must be an administrator.  You must make this user an administrator.", , Security.Title)
                Rs.Close()
                Exit Sub
            End If
            Rs.Close()
        End If

        ' Editing is done as a delete followed by the insert below, which reuses the same id.
        If UserId.Length > 0 Then
            Dim Sql As String = "Delete from ProUser where UserId = '" & UserId & "'"
            DC.Execute(Sql)
        End If

        Dim S As String
        S = "Insert into ProUser ([UserName], [UserId], [Password], [Question], UserType) Values ('"
        S = S & EnUserName.Text & "', '" & EnUserId.Text & "', '" & EnPassword1.Text & "', '"
        S += EnRemember.Text & "', '" & IIf(RBAdmin.Checked, "A", "U") & "')"
        DC.Execute(S)
        ' Cleared only after the insert runs, which tells the caller the save happened.
        CancelFlag = False

        Me.Close()

    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        ' Opens this dialog's topic in the help file at HelpPath.
        Help.ShowHelp(Me, HelpPath, "Specify_a_Password_for_a_User.htm")
    End Sub

End Class
