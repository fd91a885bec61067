''' <summary>
''' Lists stock comments by description in LBList and keeps the matching rows open in DsComments, so
''' list position N is row N of the recordset. Select, Edit and Delete each find their record by
''' stepping from the first row to the selected position. Select joins the chosen comments' text
''' into SelectText and closes the form. Add and Edit open FmStockAdd as a modal dialog and then
''' reload the list. When Kindred or Physio is on, only MASTER and current-office comments are
''' shown, and MASTER rows cannot be changed unless the office itself is MASTER.
''' </summary>
Public Class FmStockList
    ''' <summary>
    ''' When False, the form hides the Select button on load, so the list can only be maintained.
    ''' </summary>
    Public SelectFlag As Boolean = True
    ''' <summary>
    ''' Starts empty so the first chosen comment gets no leading line break.
    ''' </summary>
    Public SelectText As String = ""
    ''' <summary>
    ''' Stays open after loading because the button handlers read rows from it by list position.
    ''' </summary>
    Dim DsComments As New CADORecordset
#Region "Procedures"
    Private Sub PopulateComments()
        Dim Str As String
        LBList.Items.Clear()
        Str = "Select CommentId, Description, Comment, Default, " & _
            "Office_Code from StockComments "
        ' Single quotes in the office code are doubled, so an office O'Brien is sent as
        ' 'O''Brien'.
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            Str = Str & " where Office_Code in ('MASTER', '" & Replace(GetReg("Office", "MASTER"), "'", "''") & "') "
        End If
        Str = Str & " Order by Description"
        DsComments.Open(Str, DB, "", False)
        Do While Not DsComments.EOF
            LBList.Items.Add(DsComments.Fields("Description").Value)
            DsComments.MoveNext()
        Loop
    End Sub
#End Region
#Region "Form"
    Private Sub FmStockList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not SelectFlag Then PBSelect.Visible = False
        PopulateComments()
    End Sub
#End Region
#Region "List Box"
    Private Sub PBSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBSelect.Click
        Dim Cnt As Short
        If LBList.SelectedIndex = -1 Then
            MsgBox("A comment must be selected.", , Security.Title)
            Exit Sub
        End If
        Cnt = 0
        DsComments.MoveFirst()
        ' The loop steps through every row in step with the list items so that row Cnt belongs to
        ' item Cnt. Selecting items 0 and 2 gives the comment of row 0, then vbCrLf, then the
        ' comment of row 2.
        Do While Cnt <> LBList.Items.Count
            If LBList.SelectedIndices.Contains(Cnt) Then
                If SelectText <> "" Then SelectText = SelectText & vbCrLf
                SelectText = SelectText + DsComments.Fields("Comment").Value
            End If
            DsComments.MoveNext()
            Cnt += 1
        Loop
        Me.Close()
    End Sub
#End Region
#Region "Command Buttons"
    Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
        Dim Cnt As Short
        If LBList.SelectedIndex = -1 Then
            MsgBox("A comment must be selected in order to delete it.", , Security.Title)
            Exit Sub
        End If
        If MsgBox("Are you sure you want to delete the comment?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then
            Cnt = 0
            DsComments.MoveFirst()
            ' Stops on the record for the single selected item; this relies on the list order
            ' matching the recordset order.
            Do While Cnt <> LBList.SelectedIndex
                DsComments.MoveNext()
                Cnt += 1
            Loop
            ' The lock applies only when Kindred or Physio is on, the row is MASTER and the
            ' current office is not MASTER.
            If (GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") _
                    And (DsComments.Fields("Office_Code").value = "MASTER") _
                    And (GetReg("Office", "MASTER") <> "MASTER") Then
                MsgBox("Original comments may not be deleted.", , Security.Title)
                Exit Sub
            End If
            DC.Execute("Delete From StockComments where CommentId = " & DsComments.Fields("CommentId").Value)
            ' Reloading keeps the list items and the recordset rows aligned after the row is
            ' removed.
            PopulateComments()
        End If
    End Sub
    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub
    Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click
        Dim Child As New FmStockAdd
        ' Passes -1 instead of an existing CommentId when adding a new comment.
        Child.CommentId = -1
        Child.ShowDialog()
        Child.Dispose()
        ' Reloads even if the dialog was cancelled, so the list always matches the table
        ' afterwards.
        PopulateComments()
    End Sub
    Private Sub PBEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBEdit.Click
        Dim Cnt As Short
        Dim Child As FmStockAdd
        If LBList.SelectedIndex = -1 Then
            MsgBox("A comment must be selected in order to edit it.", , Security.Title)
            Exit Sub
        End If
        Cnt = 0
        DsComments.MoveFirst()
        Do While Cnt <> LBList.SelectedIndex
            DsComments.MoveNext()
            Cnt += 1
        Loop
        ' This is the same MASTER lock that Delete uses.
        If (GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") _
                    And (DsComments.Fields("Office_Code").value = "MASTER") _
                    And (GetReg("Office", "MASTER") <> "MASTER") Then
            MsgBox("Original comments may not be edited.", , Security.Title)
            Exit Sub
        End If
        Child = New FmStockAdd()
        Child.CommentId = DsComments.Fields("CommentId").Value
        Child.ShowDialog()
        Child.Dispose()
        PopulateComments()
    End Sub
    Private Sub LBList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBList.DoubleClick
        ' A double-click edits the selected comment as Edit does, lock included; on no selection it does nothing.
        If LBList.SelectedIndex = -1 Then Exit Sub
        PBEdit_Click(sender, e)
    End Sub
    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        System.Windows.Forms.Help.ShowHelp(Me, HelpPath, "stockcomm_add.htm")
    End Sub
#End Region
End Class
