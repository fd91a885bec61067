' Reports: the client history's list of programs, the combined printout CRptSettings builds, and
' its PDF merged as FmPrint merges it. Page text is read back from the exported PDF with pdftotext.
Imports System.Linq

Public Class ReportTests

    <Fact>
    Public Sub ClientHistoryListsOneLinePerProgramRow()
        Fresh()
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description) Values (1, 'E', 'Wall push-up')")
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description) Values (2, 'E', 'Heel raise')")
        DC.Execute("Insert into Standard_Text (Text_Counter, Description) Values (5, 'Back care')")
        ' Smith's two programs by Dr. Lee in range; Jones, Dr. Kim and April stay out.
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (1, 'Smith', 'Dr. Lee', #3/2/2024 10:00 AM#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (2, 'Smith', 'Dr. Lee', #3/9/2024 4:00 PM#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (3, 'Jones', 'Dr. Lee', #3/2/2024#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (4, 'Smith', 'Dr. Kim', #3/5/2024#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (5, 'Smith', 'Dr. Lee', #4/1/2024#)")
        For Each Row As String In {"False, 1, 1", "False, 1, 2", "True, 1, 5", "False, 2, 1", "False, 3, 2", "False, 4, 2", "False, 5, 2"}
            DC.Execute("Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code) Values (" & Row & ", 'E')")
        Next

        Dim S As New CRptSettings
        S.ClientName = "Smith"
        S.IssuedBy = "Dr. Lee"
        S.StartDate = #3/1/2024#
        S.EndDate = #3/9/2024#
        S.rptClientHistory = True
        Dim Lines As List(Of String) = PdfText(S.GetReport().Document).Split(CChar(vbLf)).Select(Function(L) String.Join(" ", L.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).ToList()

        ' Sorted by date and text, each date printed on its first row only.
        Dim Day1 As String = Format(#3/2/2024#, "short date"), Day2 As String = Format(#3/9/2024#, "short date")
        Dim Rows As List(Of String) = Lines.Where(Function(L) L.EndsWith("Back care") Or L.EndsWith("Heel raise") Or L.EndsWith("Wall push-up")).ToList()
        Assert.Equal({Day1 & " Back care", "Heel raise", "Wall push-up", Day2 & " Wall push-up"}, Rows)
    End Sub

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

    <Fact>
    Public Sub ExportedProgramMergesWithAnotherPdf()
        Fresh()
        Dim S As New CRptSettings
        S.rptGridBlank = True
        S.rptCover = True
        Dim Doc As DataDynamics.ActiveReports.Document.Document = S.GetReport().Document
        Dim Program As String = DBMPath & "program.pdf", Other As String = DBMPath & "other.pdf"
        Dim Pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
        Pdf.Export(Doc, Program)
        S.rptCover = False
        Dim OtherDoc As DataDynamics.ActiveReports.Document.Document = S.GetReport().Document
        Pdf.Export(OtherDoc, Other)

        Dim Merged() As Byte = CPdfMerger.MergeFiles(New List(Of Byte()) From {File.ReadAllBytes(Program), File.ReadAllBytes(Other)})
        File.WriteAllBytes(Program, Merged)
        Assert.Equal(Doc.Pages.Count + OtherDoc.Pages.Count, PdfSharp.Pdf.IO.PdfReader.Open(Program, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
        Assert.Equal(PdfText(Doc) & PdfText(OtherDoc), PdfText(Program))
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
