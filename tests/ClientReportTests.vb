' The client and summary reports on a database each test fills: exercise and protocol summaries
' with and without pictures, the client history of every client, the activity log, the exercise
' frequency and the reimbursement letter. Page text is read back as ReportTests reads it.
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
    Public Sub ExerciseSummariesListTheExercisesTheCriteriaSelect()
        Fresh()
        AddExercises()
        Dim S As New CRptSettings
        S.rptType = "E"
        S.SQLQ = "([Stretch_Flag] <> 0)"
        S.rptSummary = True
        S.rptPicSummary = True
        S.rptPicSummary3 = True
        Dim Doc As DataDynamics.ActiveReports.Document.Document = S.GetReport().Document
        Dim Text As List(Of String) = Lines(Doc)

        ' By name, with user exercises numbered as typed; the picture summaries after the list,
        ' the three-to-a-row one with both names on one line under their pictures.
        Assert.Equal(3, Doc.Pages.Count)
        Assert.Equal({"2U Heel raise", "1 Wall push-up", "2U Heel raise", "1 Wall push-up", "2U Heel raise 1 Wall push-up"}, Text.Where(Function(L) L.Contains("Heel raise") Or L.Contains("Wall push-up")))
        Assert.DoesNotContain(Text, Function(L) L.Contains("Sit-up"))
    End Sub

    <Fact>
    Public Sub ProtocolSummaryListsEachProtocolsItemsInOrder()
        Fresh()
        AddExercises()
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description, Stretch_Flag) Values (7, 'P', 'Knee', 'After knee surgery', True)")
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description) Values (8, 'P', 'Shoulder')")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (7, 2, 'U', 0, False)")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (7, 5, 'P', 1, True)")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (7, 3, 'E', 2, False)")
        Dim S As New CRptSettings
        S.rptType = "P"
        S.SQLQ = "([Stretch_Flag] <> 0)"
        S.rptSummary = True

        Dim Text As List(Of String) = Lines(S.GetReport().Document)
        Assert.Equal("Protocol Summary", Text(0))
        Assert.Equal({"7 Knee - After knee surgery", "2U Heel raise", "Topic: Back care", "3 Sit-up"}, Text.Skip(2).Take(4))
        Assert.DoesNotContain(Text, Function(L) L.Contains("Shoulder"))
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
    Public Sub ActivityLogListsTheUsersEntriesInTheRangeNewestFirst()
        Fresh()
        DC.Execute("Insert into ClientHistory (CreateDate, Description, UserId) Values (#3/2/2024 9:00:00#, 'Printed program for Smith', 'ann')")
        DC.Execute("Insert into ClientHistory (CreateDate, Description, UserId) Values (#3/9/2024 17:00:00#, 'E-mailed program to Jones', 'ann')")
        DC.Execute("Insert into ClientHistory (CreateDate, Description, UserId) Values (#3/5/2024 9:00:00#, 'Saved program for Brown', 'bob')")
        DC.Execute("Insert into ClientHistory (CreateDate, Description, UserId) Values (#3/10/2024 9:00:00#, 'Printed program for Adams', 'ann')")
        Dim S As New CRptSettings
        S.StartDate = #3/1/2024#
        S.EndDate = #3/9/2024#
        S.UserId = "ann"
        S.rptActivity = True

        Dim Text As List(Of String) = Lines(S.GetReport().Document)
        Assert.Equal({"ann " & Format(#3/9/2024 5:00:00 PM#, "General Date") & " E-mailed program to Jones", "ann " & Format(#3/2/2024 9:00:00 AM#, "General Date") & " Printed program for Smith"}, Text.Where(Function(L) L.Contains(" program ")))
    End Sub

    <Fact>
    Public Sub FrequencyCountsEachExerciseGivenInTheRangeMostGivenFirst()
        Fresh()
        AddExercises()
        DC.Execute("Insert into History (History_Key, Last_Name, [Date]) Values (1, 'Smith', #3/2/2024#)")
        DC.Execute("Insert into History (History_Key, Last_Name, [Date]) Values (2, 'Jones', #3/9/2024 4:00 PM#)")
        DC.Execute("Insert into History (History_Key, Last_Name, [Date]) Values (3, 'Adams', #3/10/2024#)")
        For Each Row As String In {"False, 1, 1, 'E'", "False, 1, 2, 'U'", "False, 2, 2, 'U'", "True, 2, 5, 'S'", "False, 3, 1, 'E'", "False, 3, 1, 'E'"}
            DC.Execute("Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code) Values (" & Row & ")")
        Next
        Dim S As New CRptSettings
        S.StartDate = #3/1/2024#
        S.EndDate = #3/9/2024#
        S.rptType = "E"
        S.rptFrequency = True

        Dim Text As List(Of String) = Lines(S.GetReport().Document)
        Assert.Equal({"2U Heel raise 2", "1 Wall push-up 1"}, Text.Where(Function(L) L.Contains("Heel raise") Or L.Contains("Wall push-up") Or L.Contains("Back care")))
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
