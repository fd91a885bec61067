''' <summary>
''' Dialog for adding or editing one row of StockComments. The caller sets CommentId before the form
''' loads: exactly -1 starts a new comment, and any value above -1 loads that row into the fields.
''' The three edit handlers set Changed, and Cancel reads it to decide whether to prompt. SaveScreen
''' checks the fields, then builds and runs either an INSERT or an UPDATE. OK, and the No answer to
''' the Cancel prompt, close the form only when SaveScreen returns True.
''' </summary>
Public Class FmStockAdd
    Public CommentId As Short
    Private Changed As Boolean = False 'No values have changed yet

    Private Sub FmStockAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RsStockAdd As New CADORecordset
        Dim Sql As String

        If CommentId > -1 Then
            Me.Text = "Edit Stock Comment"
            Sql = "Select [Comment], [Description], [Default] from StockComments Where CommentId = " & CommentId
            ' Values below -1 skip loading here, but SaveScreen will still take its UPDATE branch
            ' for them because only -1 inserts.
            RsStockAdd.Open(Sql, DB, "", False)
            EnDescription.Text = RsStockAdd.Fields("Description").Value
            EnComment.Text = RsStockAdd.Fields("Comment").Value
            CBDefault.Checked = RsStockAdd.Fields("Default").Value
            RsStockAdd.Close()
            ' Filling the controls above fires their change handlers, so the flag is reset here
            ' and only edits made by the user later trigger the exit prompt.
            Changed = False
        End If
    End Sub

    Private Sub EnDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnDescription.TextChanged
        Changed = True
    End Sub

    Private Sub EnComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnComment.TextChanged
        Changed = True
    End Sub

    Private Sub CBDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDefault.CheckedChanged
        Changed = True
    End Sub

    Private Function SaveScreen() As Boolean
        Dim Rs As New CADORecordset
        Dim Sql As String

        ' The DeQuote result is written back to the text boxes, so both the empty checks and the
        ' SQL use the processed text.
        EnDescription.Text = DeQuote(EnDescription.Text, False)
        EnComment.Text = DeQuote(EnComment.Text, False)

        If Len(EnDescription.Text) < 1 Then
            MsgBox("Comment Description must be entered.", , Security.Title)
            EnDescription.Focus()
            Return False
        End If
        If Len(EnComment.Text) < 1 Then
            MsgBox("A Comment must be entered.", , Security.Title)
            EnComment.Focus()
            Return False
        End If

        ' A new id is the current maximum plus one, so a maximum of 7 gives 8. An empty table
        ' returns DBNull, and the first id is then 1.
        If CommentId = -1 Then
            Sql = "Select Max(CommentId) from StockComments"
            Rs.Open(Sql, DB, "", False)
            If IsDBNull(Rs.Fields(0).Value) Then
                CommentId = 1
            Else
                CommentId = CInt(Rs.Fields(0).Value) + 1
            End If
            Rs.Close()
            Sql = "Insert into StockComments (CommentId, [Description], [Comment], [Default], Office_Code) " & _
                   "Values (" & CommentId & ", '" & EnDescription.Text & "', '" & EnComment.Text & "', " & _
                   IIf(CBDefault.Checked = True, "True", "False") & ", '" & GetReg("Office", "MASTER") & "')"
        Else
            Sql = "Update StockComments Set [Description] = '" & EnDescription.Text & "', " & _
                  "[Comment] = '" & EnComment.Text & "', " & _
                  "[Default] = " & IIf(CBDefault.Checked = True, "True", "False") & ", " & _
                  "Office_Code = '" & GetReg("Office", "MASTER") & "' where CommentId = " & CommentId
        End If
        Try
            DC.Execute(Sql)
        Catch
            Debug.WriteLine(Err.Description)
            MsgBox(Err.Description)
            ' After a failed insert, CommentId goes back to -1, so a retry computes a fresh id and
            ' inserts again instead of updating a row that was never written.
            If Sql.StartsWith("Insert") Then CommentId = -1
            Return False
        End Try
        Return True
    End Function

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        If SaveScreen() Then
            Me.Close()
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Dim answer As Integer

        If Changed Then
            ' Yes discards the edits and closes, No tries to save and closes only on success, and
            ' Cancel leaves the form open.
            answer = MsgBox("Are you sure you want to exit without saving?", _
                        MsgBoxStyle.YesNoCancel, Security.Title)
            If answer = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf answer = MsgBoxResult.Yes Then
                Me.Close()
            Else
                If SaveScreen() Then
                    Me.Close()
                End If
            End If
        Else
            Me.Close()
        End If
    End Sub


    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "stockcomm_addtoprogram.htm")
    End Sub
End Class
