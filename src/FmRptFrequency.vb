Option Strict Off
Option Explicit On

''' <summary>
''' Reports > Exercise/Topic Frequency: how often each exercise or education topic was given in
''' programs between two dates, previewed or printed through rptExerciseFrequency.
''' </summary>
Friend Class FmRptFrequency

    Private Sub FmRptFrequency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' From the first of this month to today, as the Activity Log opens.
        EnStart.Value = DateSerial(Year(Now), Month(Now), 1)
        EnEnd.Value = Now
    End Sub

    ''' <summary>
    ''' rptType "E" counts exercises and "T" education topics, given from StartDate to EndDate.
    ''' </summary>
    Private Function GetRptSettings() As CRptSettings
        Dim RptSettings As New CRptSettings

        RptSettings.rptType = IIf(RBTopic.Checked, "T", "E")
        RptSettings.StartDate = EnStart.Value.Date
        RptSettings.EndDate = EnEnd.Value.Date
        Return RptSettings
    End Function

    Private Sub PBPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrint.Click
        Dim rpt As rptExerciseFrequency

        If Security.Demo Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "Sample Supplier Co.") & " at " & GetReg("SupplierPhone", "1-800-555-0100") & " to order to program.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        rpt = New rptExerciseFrequency
        rpt.rptSettings = GetRptSettings()
        rpt.Run()
        rpt.Document.Name = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        rpt.Document.Print(True, False)
    End Sub

    Private Sub PBView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBView.Click
        Dim FmPreview As New FmPreview

        FmPreview.RptSettings = GetRptSettings()
        FmPreview.RptSettings.rptFrequency = True
        FmPreview.ShowDialog(Me)
        FmPreview.Dispose()
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub
End Class
