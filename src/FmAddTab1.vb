Imports System.Data.Odbc

Public Class FmAddTab1
    Public TabId As Short

    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click
        Dim F As FmAddTab2
        Dim Rs As New CADORecordset
        Dim TempStr As String
        Dim SaveTab As CSaveTab


        ' The cleaned name is written back to the box, so the empty check and the lookup both use
        ' it.
        EnTabName.Text = DeQuote(EnTabName.Text, False)
        If Len(Trim(EnTabName.Text)) < 1 Then
            MsgBox("A valid name must be entered for the tab.", , )
            Exit Sub
        End If

        ' Any returned row means the upper-cased name already exists and blocks the step.
        TempStr = "Select Ucase(Name) from Tabs where Name = '" & UCase(EnTabName.Text) & "'"
        Rs.Open(TempStr, DB, "", False)
        If Not Rs.EOF Then
            MsgBox("Tab Name already exists. Please choose a new name.", , )
            Rs.Close()
            Exit Sub
        End If
        Rs.Close()

        ' CSaveTab carries the tab id and name to the second form.
        SaveTab = New CSaveTab
        SaveTab.TabId = TabId
        SaveTab.TabName = EnTabName.Text

        F = New FmAddTab2
        F.SaveTab = SaveTab
        ' This form stays hidden while the second form is modal; it closes if that step was
        ' cancelled, otherwise it reappears for changes.
        Me.Hide()
        F.Owner = FBase
        F.ShowDialog()
        If F.CancelFlag Then
            Me.Close()
        Else
            Me.Show()
        End If
        F.Dispose()


    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()

    End Sub
End Class
