' Reports: the combined printout CRptSettings builds. Page text is read back from the exported PDF
' with pdftotext.
Imports System.Linq

Public Class ReportTests

    <Fact>
    Public Sub CombinedReportHasEachChosenReportsPagesInOrder()
        Fresh()
        Dim S As New CRptSettings
        S.ClientName = "Smith"
        S.StartDate = Today
        S.EndDate = Today
        S.rptGridBlank = True
        S.rptCover = True
        S.rptClientHistory = True
        Dim Combined As DataDynamics.ActiveReports.Document.Document = S.GetReport().Document
        Assert.Equal("Exercise Program for Smith", Combined.Name)

        ' GetReport's order: cover, client history, blank grid, whatever order they were chosen in.
        Dim Cover As New rptCover, History As New rptClientHistory, Blank As New rptGridBlank
        Cover.RptSettings = S
        History.RptSettings = S
        Dim Expected As New List(Of String)
        For Each R As DataDynamics.ActiveReports.ActiveReport3 In {Cover, History, Blank}
            R.Run()
            Expected.AddRange(PdfText(R.Document).TrimEnd(ChrW(12)).Split(ChrW(12)))
        Next
        Assert.Equal(Expected.Count, Combined.Pages.Count)
        Assert.Equal(Expected, PdfText(Combined).TrimEnd(ChrW(12)).Split(ChrW(12)))
    End Sub

    ''' <summary>The text of a document's pages (or a PDF file's), pages ending in a form feed.</summary>
    Friend Shared Function PdfText(ByVal Source As Object) As String
        Dim FileName As String = TryCast(Source, String)
        If FileName Is Nothing Then
            FileName = DBMPath & Guid.NewGuid().ToString("N") & ".pdf"
            Call New DataDynamics.ActiveReports.Export.Pdf.PdfExport().Export(Source, FileName)
        End If
        Dim Info As New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & FileName & """ -")
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Using P As Diagnostics.Process = Diagnostics.Process.Start(Info)
            Dim Text As String = P.StandardOutput.ReadToEnd()
            P.WaitForExit()
            Return Text
        End Using
    End Function

End Class
