' The client reports on a database each test fills: the client history of every client of a staff
' member and the reimbursement letter. Page text is read back as ReportTests reads it.
Imports System.Linq

Public Class ClientReportTests

    ''' <summary>The document's text lines, runs of spaces made one, blank lines left out.</summary>
    Private Shared Function Lines(ByVal Doc As DataDynamics.ActiveReports.Document.Document) As List(Of String)
        Return ReportTests.PdfText(Doc).Split(CChar(vbLf)).Select(Function(L) String.Join(" ", L.Split({" "c, ChrW(12)}, StringSplitOptions.RemoveEmptyEntries))).Where(Function(L) L <> "").ToList()
    End Function

    ''' <summary>Wall push-up (1) and Heel raise (2U) are stretches, Sit-up (3) is not; 1 and 2U have pictures.</summary>
    Private Shared Sub AddExercises()
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Stretch_Flag) Values (1, 'E', 'Wall push-up', True)")
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Stretch_Flag) Values (2, 'U', 'Heel raise', True)")
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Stretch_Flag) Values (3, 'E', 'Sit-up', False)")
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture) Values (1, 'E', 0, 'Ex0018as')")
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture) Values (2, 'U', 0, 'Ex0018as')")
        DC.Execute("Insert into Standard_Text (Text_Counter, Description) Values (5, 'Back care')")
    End Sub

    <Fact>
    Public Sub ClientHistoryWithoutAClientListsEachClientOfTheStaffMember()
        Fresh()
        AddExercises()
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (1, 'Smith', 'Dr. Lee', #3/2/2024 10:00 AM#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (2, 'Jones', 'Dr. Lee', #3/9/2024 4:00 PM#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (3, 'Brown', 'Dr. Kim', #3/3/2024#)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (4, 'Adams', 'Dr. Lee', #3/10/2024#)")
        For Each Row As String In {"1, 1, 'E'", "2, 2, 'U'", "3, 1, 'E'", "4, 1, 'E'"}
            DC.Execute("Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code) Values (False, " & Row & ")")
        Next
        Dim S As New CRptSettings
        S.IssuedBy = "Dr. Lee"
        S.StartDate = #3/1/2024#
        S.EndDate = #3/9/2024#
        S.rptClientHistory = True

        Dim Text As List(Of String) = Lines(S.GetReport().Document)
        ' Each client by name over their own programs; Brown (Dr. Kim) and Adams (after the range) stay out.
        Dim From As Integer = Text.IndexOf("Jones")
        Assert.Equal({"Jones", Format(#3/9/2024#, "short date") & " Heel raise", "Smith", Format(#3/2/2024#, "short date") & " Wall push-up"}, Text.Skip(From).Take(4))
        Assert.DoesNotContain(Text, Function(L) L.Contains("Brown") Or L.Contains("Adams"))
        Assert.Equal("", S.ClientName)
    End Sub

    <Fact>
    Public Sub ReimbursementLetterListsTheProductsWithTheirTotal()
        Fresh()
        ' As the reimbursement tab fills the settings for two ticked products.
        Dim S As New CRptSettings
        S.Items(0) = "Thera-Band® Exercise Band" : S.Quantity(0) = 2 : S.Amount(0) = 12.5 : S.Color(0) = "Red"
        S.Items(1) = "Biofreeze® Gel" : S.Quantity(1) = 1 : S.Amount(1) = 7.25 : S.Color(1) = ""
        S.ItemLength = 2
        S.IssuedBy = "Dr. Lee"
        S.FacilityName = "Eastside Clinic"
        S.ClientName = "Smith"
        Dim R As New rptReimburse
        R.RptSettings = S
        R.Run()

        Dim Text As List(Of String) = Lines(R.Document)
        Assert.Equal("Eastside Clinic", Text(0))
        Assert.Contains("Patient: Smith", Text)
        Assert.Contains("Thera-Band® Exercise Band Red 2 " & FormatCurrency(12.5), Text)
        Assert.Contains("Biofreeze® Gel 1 " & FormatCurrency(7.25), Text)
        Assert.Contains("Total " & FormatCurrency(19.75), Text)
        Assert.Contains("Dr. Lee", Text)
    End Sub

End Class
