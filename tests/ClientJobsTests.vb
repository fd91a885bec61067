Imports System.Linq

' The client jobs as a user does them from the main window: a program saved for a client and found
' again on the Client History tab, reprinted, reused, deactivated or deleted there, brought back with
' Client > Last Program; the client history, summary, activity and frequency reports previewed;
' client history archived to a file and restored.
Public Class ClientJobsTests

    ''' <summary>The main window on a fresh database holding Wall push-up (1) and Heel raise (2).</summary>
    Private Sub MainWindow()
        Fresh()
        For Each Row As String In {"1, 'Wall push-up'", "2, 'Heel raise'"}
            ' Each Row is a single-digit counter, a comma and a space, then a quoted name.
            ' Substring(3) skips those three characters and leaves the name still quoted for SQL.
            ' For example, "1, 'Wall push-up'" gives "'Wall push-up'". Row.Substring(0, 1) on the
            ' lines below gives the counter digit "1".
            Dim Name As String = Row.Substring(3)
            ' Row supplies both the counter and the short description, and Name fills the
            ' description and CommonName. Both exercises get code 'E' and Stretch_Flag True. The
            ' summary tests rely on that flag: with Stretch ticked they list these two but not a
            ' Sit-up saved with False.
            DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Short_Description, Exercise_Description, CommonName, Exercise_Code, Stretch_Flag) Values (" & Row & ", " & Name & ", " & Name & ", 'E', True)")
            ' Each exercise also gets one picture row and one text row, keyed by the same counter
            ' digit.
            DC.Execute("Insert into Picture (Exercise_Counter, Picture, Exercise_Code, Picture_Seq, Alignment) Values (" & Row.Substring(0, 1) & ", 'Ex0018as', 'E', 0, 'S')")
            DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Text, Exercise_Code, Language_Code, Update_Date) Values (" & Row.Substring(0, 1) & ", 'Do it slowly.', 'E', 0, #1/2/2024#)")
        Next
        SetReg("List", "True")
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        ' The global lists are filled after the inserts and before FmBase is built, so they can
        ' hold the two exercises the window then shows.
        PopulateGlobalLists()
        FBase = New FmBase
        FBase.Show()
    End Sub

    ''' <summary>Finds each exercise by name on the Find tab and double-clicks it into the print list.</summary>
    Private Sub AddExercises(ByVal ParamArray Names() As String)
        ' The Find tab is selected first, and each name is then searched for in turn. Only the
        ' first hit is taken, so a partial name such as "Wall" must bring the wanted exercise to
        ' index 0.
        Dim TP As TabPage = FBase.TBMain.TabPages("TPFind")
        FBase.TBMain.SelectedTab = TP
        For Each Name As String In Names
            Find(TP, "EnFind-1").Text = Name
            CType(Find(TP, "PBSearch-1"), Button).PerformClick()
            Dim LB As ListBox = Find(TP, "LBSearch")
            LB.SelectedIndex = 0
            ' Double-clicking the hit is what moves it into the print list, so the order of Names
            ' is the order of the list.
            DoubleClick(LB)
        Next
    End Sub

    ''' <summary>Print, then Save on FmPrint for the client, issued by the seeded staff member.</summary>
    Private Sub SaveProgram(ByVal Client As String, ByVal ParamArray Names() As String)
        AddExercises(Names)
        ' The FmPrint handler is registered before PBPrint is pressed, because that click is what
        ' opens the dialog. The handler fills in client and practitioner, saves while answering
        ' any message boxes, and then closes the dialog so the click can return.
        OnDialog(Of FmPrint)(Sub(P)
                                 P.CmClient.Text = Client
                                 P.CmPractitioner.Text = "Therapist"
                                 AnswerMessageBox(AddressOf P.PBSave.PerformClick)
                                 P.Close()
                             End Sub)
        FBase.PBPrint.PerformClick()
        ' Clearing leaves the print list empty for the next SaveProgram call. The Last Program
        ' test shows that the cleared program is still kept for Client > Last Program.
        FBase.PBClear.PerformClick()
    End Sub

    ''' <summary>The Client History tab searched for one client; returns its tree.</summary>
    Private Function SearchClient(ByVal Client As String, Optional ByRef Message As String = Nothing) As TreeView
        ' RBClient switches the tab to a search by client. Message receives the text of any
        ' message box the search shows, such as the warning given for an empty client. The tree is
        ' returned even when the search found nothing.
        Dim TP As TabPage = FBase.TBMain.TabPages("TPClientHistory")
        FBase.TBMain.SelectedTab = TP
        CType(Find(TP, "RBClient"), RadioButton).Checked = True
        Find(TP, "CmClient").Text = Client
        Message = AnswerMessageBox(AddressOf CType(Find(TP, "PBSearch"), Button).PerformClick)
        Return Find(TP, "TRClient")
    End Function

    ''' <summary>
    ''' Returns the first field of the first row as an Integer, so it is meant for single-value
    ''' queries such as count(*).
    ''' </summary>
    Private Function Count(ByVal SQL As String) As Integer
        Dim Rs As New CADORecordset
        Rs.Open(SQL, DB)
        Return CInt(Rs.Fields(0).Value)
    End Function

    <Fact>
    Public Sub SavedProgramIsFoundOnTheClientHistoryTab()
        MainWindow()
        SaveProgram("Smith", "Wall", "Heel")

        ' One History row is written per saved program and one History_Detail row per exercise, so
        ' two exercises give 2.
        Assert.Equal(1, Count("Select count(*) from History where Last_Name = 'Smith' and Practitioner_Name = 'Therapist'"))
        Assert.Equal(2, Count("Select count(*) from History_Detail"))
        Dim TR As TreeView = SearchClient("Smith")
        ' The search gives one top node per program, with a child node for each exercise in the
        ' order it was added.
        Assert.StartsWith("Smith", TR.Nodes(0).Text)
        Assert.Equal({"Wall push-up", "Heel raise"}, TR.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text))
        ' Searching writes an audit row to ClientHistory. The % in the pattern allows any text
        ' between the phrase and the client name.
        Assert.Equal(1, Count("Select count(*) from ClientHistory where Description like 'Searched for Client History%Smith'"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ReprintOpensTheProgramForTheClientAndSavesItAgain()
        MainWindow()
        SaveProgram("Smith", "Wall", "Heel")
        Dim TR As TreeView = SearchClient("Smith")
        ' Selecting the program node is what PBRePrint works on. The handler records client,
        ' practitioner and exercise count as "Smith|Therapist|2", then saves again.
        TR.SelectedNode = TR.Nodes(0)
        Dim Shown As String = Nothing
        OnDialog(Of FmPrint)(Sub(P)
                                 Shown = P.CmClient.Text & "|" & P.CmPractitioner.Text & "|" & P.Exercises.Count
                                 AnswerMessageBox(AddressOf P.PBSave.PerformClick)
                                 P.Close()
                             End Sub)
        CType(Find(TR.Parent, "PBRePrint"), Button).PerformClick()

        Assert.Equal("Smith|Therapist|2", Shown)
        ' The result is 2 because the first save and the reprint's save each add a History row.
        Assert.Equal(2, Count("Select count(*) from History where Last_Name = 'Smith'"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub DoubleClickedProgramIsCopiedIntoThePrintList()
        MainWindow()
        ' The topic Knee care, picked from the Ed. Topics tab into the program.
        DC.Execute("Insert into Standard_Text (Text_Counter, Language_Code, Description, FileName, Orthopedics_Flag) Values (7, 0, 'Knee care', 'PE00007', True)")
        ' The topic is picked on the Ed. Topics tab before the exercises are added, yet it ends up
        ' last in the copied program.
        FBase.CTabs.SetTab("Ed. Topics")
        PickTopic(FBase.TBMain.SelectedTab)
        SaveProgram("Smith", "Wall", "Heel")
        ' Sets and repetitions for Heel raise are changed in the database after the save. The
        ' values checked below must therefore come from the saved rows, not from what was in
        ' memory.
        DC.Execute("Update History_Detail Set Sets = 3, Repetitions = 12 where Exercise_Counter = 2")
        Dim TR As TreeView = SearchClient("Smith")
        TR.SelectedNode = TR.Nodes(0)
        ' Double-clicking a program's top node copies the whole program, topic included, into the
        ' print list.
        DoubleClick(TR)

        Assert.Equal({"Wall push-up", "Heel raise", "Knee care"}, FBase.LBSelect.Items.Cast(Of String)())
        ' The indexes are zero-based. Index 2 is Knee care, the topic, and GetExercise(1) is Heel
        ' raise, whose stored values are 3 and 12.
        Assert.True(FBase.Exercises.IsTopic(2))
        ' Each exercise comes with the values it was given in that program.
        Assert.Equal(3, CInt(FBase.Exercises.GetExercise(1).Sets))
        Assert.Equal(12, CInt(FBase.Exercises.GetExercise(1).Repetitions))

        ' One item of the program alone.
        FBase.PBClear.PerformClick()
        ' Nodes(1) is the second child, Heel raise. Double-clicking a child copies only that item.
        TR.SelectedNode = TR.Nodes(0).Nodes(1)
        DoubleClick(TR)
        Assert.Equal({"Heel raise"}, FBase.LBSelect.Items.Cast(Of String)())
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub DeactivatedClientLeavesTheActiveListAndDeleteRemovesTheProgram()
        MainWindow()
        SaveProgram("Smith", "Wall", "Heel")
        Dim TR As TreeView = SearchClient("Smith")
        TR.SelectedNode = TR.Nodes(0)
        Dim TP As Control = TR.Parent
        ' Activate on an active program marks it Inactive. Because the tab lists active programs,
        ' its node is dropped.
        CType(Find(TP, "PBActivate"), Button).PerformClick()
        Assert.Equal(0, TR.Nodes.Count)
        ' With no program left to select, Activate can't be pressed again.
        Assert.False(CType(Find(TP, "PBActivate"), Button).Enabled)
        Assert.Equal(1, Count("Select count(*) from History where Inactive = True"))

        ' Searching with RBInactive lists the deactivated program again so that it can be deleted.
        CType(Find(TP, "RBInactive"), RadioButton).Checked = True
        CType(Find(TP, "PBSearch"), Button).PerformClick()
        TR.SelectedNode = TR.Nodes(0)
        ' The confirmation box is answered Yes. Deleting removes the History row and its detail
        ' rows, and writes a "Client History deleted" audit entry.
        Assert.StartsWith("Are you sure", AnswerMessageBox(AddressOf CType(Find(TP, "PBDelete"), Button).PerformClick))
        ' The sum is zero only when both tables are empty.
        Assert.Equal(0, Count("Select count(*) from History") + Count("Select count(*) from History_Detail"))
        Assert.Equal(1, Count("Select count(*) from ClientHistory where Description like 'Client History deleted for Smith%'"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub LastProgramBringsBackTheClearedProgram()
        MainWindow()
        ' Before anything has been cleared, Last Program only reports that there is no previous
        ' program.
        Assert.StartsWith("No previous program in memory.", AnswerMessageBox(AddressOf FBase.ABLastProgram.PerformClick))
        AddExercises("Wall", "Heel")
        FBase.PBClear.PerformClick()
        Assert.Equal(0, FBase.LBSelect.Items.Count)

        ' The list was cleared above, so both the displayed names and the Exercises collection
        ' must come back from the kept copy.
        FBase.ABLastProgram.PerformClick()
        Assert.Equal({"Wall push-up", "Heel raise"}, FBase.LBSelect.Items.Cast(Of String)())
        Assert.Equal(2, FBase.Exercises.Count)
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ClientHistoryReportPreviewsTheClientsProgramsInTheRange()
        MainWindow()
        SaveProgram("Smith", "Wall", "Heel")
        SaveProgram("Jones", "Heel")
        ' A program before the last seven days, the dialog's default range.
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (9, 'Smith', 'Therapist', #1/2/2020#)")
        DC.Execute("Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code) Values (False, 9, 1, 'E')")
        Dim Lines As List(Of String) = Nothing
        OnDialog(Of FmPat)(Sub(F)
                               F.CMPatient.Text = "Smith"
                               ' PreviewLines arms the preview handler and then presses View.
                               Lines = PreviewLines(AddressOf F.PBView.PerformClick)
                               F.Close()
                           End Sub)
        FBase.ABExerPat.PerformClick()

        Assert.Contains("Client: Smith", Lines)
        Assert.Contains(Format(Today, "short date") & " Heel raise", Lines)
        Assert.Contains("Wall push-up", Lines)
        ' No line may mention 2020, which shows that the older program was left out.
        Assert.DoesNotContain(Lines, Function(L) L.Contains("2020"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ClientHistoryReportNeedsAClientAndIsNotPrintedInTheDemo()
        MainWindow()
        SaveProgram("Smith", "Wall")
        Dim Said As New List(Of String)
        OnDialog(Of FmPat)(Sub(F)
                               ' View is tried first with no client, giving the client warning.
                               ' Security.Demo is set only afterwards, so the Print click is the
                               ' one that meets the demo message.
                               Said.Add(AnswerMessageBox(AddressOf F.PBView.PerformClick))
                               F.CMPatient.Text = "Smith"
                               Security.Demo = True
                               Said.Add(AnswerMessageBox(AddressOf F.PBPrint.PerformClick))
                               F.Close()
                           End Sub)
        FBase.ABExerPat.PerformClick()

        Assert.Equal("You must select a valid client in order to view the report.", Said(0))
        Assert.StartsWith("Handouts may not be printed while running the demo.", Said(1))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ClientHistoryTabNeedsAClientAndListsOnlyClientsInTheRange()
        MainWindow()
        SaveProgram("Smith", "Wall")
        ' Jones has only this 2020 program, with no detail rows. It is used to show that the
        ' client list follows the date range.
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (9, 'Jones', 'Therapist', #1/2/2020#)")
        Dim Message As String = Nothing
        ' With an empty client the search warns and leaves the tree empty.
        Dim TR As TreeView = SearchClient("", Message)
        Assert.StartsWith("You must select a valid client in order to view the history.", Message)
        Assert.Equal(0, TR.Nodes.Count)

        ' The client list follows the dates: Jones's 2020 program is outside the last seven days.
        Dim TP As Control = TR.Parent
        Dim Clients As ComboBox = Find(TP, "CmClient")
        Assert.Equal({"Smith"}, Clients.Items.Cast(Of String)())
        ' Moving the start date back to 1/1/2020 refreshes the combo box. Jones's program now
        ' falls in range and is listed ahead of Smith.
        CType(Find(TP, "EnStart"), DateTimePicker).Value = #1/1/2020#
        Assert.Equal({"Jones", "Smith"}, Clients.Items.Cast(Of String)())
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ExerciseSummaryPreviewsTheExercisesOfTheTickedCriteria()
        MainWindow()
        ' Sit-up has Stretch_Flag False and no picture or text rows. It must be absent when only
        ' Stretch is ticked.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Stretch_Flag) Values (3, 'E', 'Sit-up', False)")
        Dim Said As String = Nothing, Lines As List(Of String) = Nothing
        OnDialog(Of FmReport)(Sub(F)
                                  ' View with nothing ticked only gives the criteria warning and
                                  ' no preview.
                                  Said = AnswerMessageBox(AddressOf F.PBView.PerformClick)
                                  CType(Find(F, "CBStretch"), CheckBox).Checked = True
                                  ' Thumbnails are ticked: the long-run warning is answered Yes.
                                  Lines = PreviewLines(AddressOf F.PBView.PerformClick)
                                  F.Close()
                              End Sub)
        FBase.ABExerSumm.PerformClick()

        Assert.Equal("At least one criteria must be selected for printing.", Said)
        ' Each line is a counter and a name. Heel raise (2) comes before Wall push-up (1), right
        ' after the title.
        Assert.Equal({"Exercise Picture Summary", "2 Heel raise", "1 Wall push-up"}, Lines.Take(3))
        Assert.DoesNotContain(Lines, Function(L) L.Contains("Sit-up"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolSummaryPreviewsEachProtocolWithItsExercises()
        MainWindow()
        ' The protocol is an Exercise row with code 'P', counter 1300. Its Protocol rows, in
        ' Exercise_Seq order 0, 1 and 2, are Heel raise, Wall push-up and topic 5. The topic is
        ' flagged Standard and named from Standard_Text.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description, Stretch_Flag) Values (1300, 'P', 'Knee Rehab', 'after surgery', True)")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (1300, 2, 'E', 0, False)")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (1300, 1, 'E', 1, False)")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (1300, 5, 'P', 2, True)")
        DC.Execute("Insert into Standard_Text (Text_Counter, Description) Values (5, 'Back care')")
        Dim Lines As List(Of String) = Nothing
        OnDialog(Of FmReport)(Sub(F)
                                  CType(Find(F, "CBStretch"), CheckBox).Checked = True
                                  Lines = PreviewLines(AddressOf F.PBView.PerformClick)
                                  F.Close()
                              End Sub)
        FBase.ABProtocolSum.PerformClick()

        ' The heading joins the short description and the description with " - ". The items follow
        ' Exercise_Seq, and the topic is printed as "Topic: Back care".
        Assert.Equal({"Protocol Summary", "No. Protocol", "1300 Knee Rehab - after surgery", "2 Heel raise", "1 Wall push-up", "Topic: Back care"}, Lines.Take(6))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub AuditLogListsAndPreviewsThisMonthsEntries()
        MainWindow()
        SaveProgram("Smith", "Wall")
        ' This 2020 entry is outside this month, so only Smith's save entry is listed and printed.
        DC.Execute("Insert into ClientHistory (CreateDate, Description, UserId) Values (#1/2/2020#, 'Exercise Program saved for Jones.', 'ann')")
        Dim Listed As String() = Nothing, Lines As List(Of String) = Nothing
        OnDialog(Of FmActivity)(Sub(F)
                                    Listed = F.LBActivity.Items.Cast(Of String)().ToArray()
                                    Lines = PreviewLines(AddressOf F.PBView.PerformClick)
                                    F.Close()
                                End Sub)
        FBase.ABActivityLog.PerformClick()

        Assert.Single(Listed)
        ' In the list an entry follows " - ", while in the preview it follows a space.
        Assert.EndsWith(" - Exercise Program saved for Smith.", Listed(0))
        Assert.Contains(Lines, Function(L) L.EndsWith(" Exercise Program saved for Smith."))
        Assert.DoesNotContain(Lines, Function(L) L.Contains("Jones"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub AuditLogAtAKindredSiteListsTheEntriesOfTheFacilityNumberGiven()
        MainWindow()
        ' Each entry is added while a different Office value is stored, so each carries its own
        ' facility number.
        For Each Office As String In {"1234", "5678"}
            SetReg("Office", Office)
            Audit.Add("Program saved at " & Office & ".")
        Next
        ' With Kindred set, opening the log first asks for a facility number in a plain Form. The
        ' handler is matched by the type name "Form".
        SetReg("Kindred", "True")
        Dim Listed As String() = Nothing, Lines As List(Of String) = Nothing
        ' The facility number asked for as the log opens; changing a date lists its entries.
        OnDialog(Of Form)(Sub(Box)
                              ' The facility number goes in the first TextBox, and OK is then
                              ' pressed. The FmActivity handler is registered just before that, so
                              ' it is ready when the log opens.
                              Box.Controls.OfType(Of TextBox)().First().Text = "1234"
                              Box.Controls.OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick()
                              OnDialog(Of FmActivity)(Sub(F)
                                                          ' The start date is moved back a day only so that
                                                          ' the list is refilled for the facility given.
                                                          F.EnStart.Value = F.EnStart.Value.AddDays(-1)
                                                          Listed = F.LBActivity.Items.Cast(Of String)().ToArray()
                                                          Lines = PreviewLines(AddressOf F.PBView.PerformClick)
                                                          F.Close()
                                                      End Sub)
                          End Sub, "Form")
        FBase.ABActivityLog.PerformClick()

        Assert.Single(Listed)
        Assert.EndsWith(" - Program saved at 1234.", Listed(0))
        Assert.Contains(Lines, Function(L) L.EndsWith(" Program saved at 1234."))
        Assert.DoesNotContain(Lines, Function(L) L.Contains("5678"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub FrequencyReportCountsTheExercisesGivenThisMonth()
        MainWindow()
        ' Heel raise is given in both programs and Wall push-up in one, so the counts are 2 and 1.
        SaveProgram("Smith", "Wall", "Heel")
        SaveProgram("Jones", "Heel")
        Dim Lines As List(Of String) = Nothing
        OnDialog(Of FmRptFrequency)(Sub(F)
                                        Lines = PreviewLines(AddressOf F.PBView.PerformClick)
                                        F.Close()
                                    End Sub)
        FBase.ABFrequencyReport.PerformClick()

        ' Only the lines naming the two exercises are kept. Each is the counter, the name and the
        ' number of times it was given this month.
        Assert.Equal({"2 Heel raise 2", "1 Wall push-up 1"}, Lines.Where(Function(L) L.Contains("raise") Or L.Contains("push-up")))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ArchiveMovesTheRangesProgramsToAFileAndRestoreBringsThemBack()
        MainWindow()
        SaveProgram("Smith", "Wall", "Heel")
        ' Jones's 2020 program lies outside the archive range and must stay in the database.
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (9, 'Jones', 'Therapist', #1/2/2020#)")
        ' This Pyramids row is attached to History_Key 1, the key the check after the restore
        ' expects Smith's saved program to have.
        DC.Execute("Insert into Pyramids (History_Key, Exercise_Counter, Exercise_Code, [Set], Repetitions) Values (1, 2, 'E', 1, 10)")
        Dim Archive As String = DBMPath & "clients.dat"
        OnDialog(Of FmPatHistory)(Sub(F)
                                      ' The range from yesterday to today covers only today's
                                      ' program. OnFileDialog is armed before PBOk, which opens
                                      ' the file dialog.
                                      F.EnStart.Value = Today.AddDays(-1)
                                      F.EnEnd.Value = Today
                                      OnFileDialog(Archive)
                                      F.PBOk.PerformClick()
                                      F.Close()
                                  End Sub)
        FBase.ABPatientHistory.PerformClick()

        ' Today's program and its rows are in the file and gone; Jones's 2020 program stays.
        Assert.Equal(1, Count("Select count(*) from History where History_Key = 9"))
        Assert.Equal(0, Count("Select count(*) from History where Last_Name = 'Smith'") + Count("Select count(*) from History_Detail") + Count("Select count(*) from Pyramids"))
        Dim Saved As New DataSet
        Saved.ReadXml(Archive)
        ' The file is read back as DataSet XML. It holds 1 History row, 2 detail rows and 1
        ' Pyramids row.
        Assert.Equal({1, 2, 1}, {"History", "History_Detail", "Pyramids"}.Select(Function(T) Saved.Tables(T).Rows.Count))

        ' The restore steps are wrapped in a lambda so they can be run twice with the same file,
        ' RBRestore choosing restore over archive.
        Dim Restore As Action = Sub()
                                    OnDialog(Of FmPatHistory)(Sub(F)
                                                                  F.RBRestore.Checked = True
                                                                  OnFileDialog(Archive)
                                                                  F.PBOk.PerformClick()
                                                                  F.Close()
                                                              End Sub)
                                    FBase.ABPatientHistory.PerformClick()
                                End Sub
        Restore()
        Assert.Equal({"Wall push-up", "Heel raise"}, SearchClient("Smith").Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text))
        Assert.Equal(1, Count("Select count(*) from Pyramids where History_Key = 1 and Repetitions = 10"))
        ' Restoring again after the second row was lost brings it back past the first, which is still there.
        DC.Execute("Delete from History_Detail where Exercise_Counter = " & Saved.Tables("History_Detail").Rows(1).Item("Exercise_Counter"))
        Restore()
        Assert.Equal({"Wall push-up", "Heel raise"}, SearchClient("Smith").Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub CancellingTheArchiveFileKeepsTheHistory()
        MainWindow()
        SaveProgram("Smith", "Wall")
        OnDialog(Of FmPatHistory)(Sub(F)
                                      F.EnStart.Value = Today.AddDays(-1)
                                      F.EnEnd.Value = Today
                                      ' Passing Nothing presses Cancel in the file dialog. The
                                      ' program must then stay in History.
                                      OnFileDialog(Nothing)
                                      F.PBOk.PerformClick()
                                      F.Close()
                                  End Sub)
        FBase.ABPatientHistory.PerformClick()

        Assert.Equal(1, Count("Select count(*) from History"))
        Assert.False(File.Exists("Archive.dat"))
        FBase.Dispose()
    End Sub

    Private Shared Sub DoubleClick(ByVal C As Control)
        ' OnDoubleClick is protected on Control, so it is invoked by reflection with
        ' EventArgs.Empty. This raises the control's DoubleClick handlers as a user's double-click
        ' would.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {EventArgs.Empty})
    End Sub

    ''' <summary>The text lines of the preview Action opens, runs of spaces made one, blank lines left out.</summary>
    Private Shared Function PreviewLines(ByVal Action As Action) As List(Of String)
        ' The preview handler extracts the PDF text of the viewer's document and closes it. Action
        ' runs under AnswerMessageBox, so warnings shown before the preview, such as the thumbnail
        ' one, get Yes.
        Dim Text As String = Nothing
        OnDialog(Of FmPreview)(Sub(V)
                                   Text = ReportTests.PdfText(V.VR.Document)
                                   V.Close()
                               End Sub)
        AnswerMessageBox(Action)
        ' The text is split on line feeds and on form feeds (char 12, page breaks), and runs of
        ' spaces are collapsed. For example, "2   Heel  raise" becomes "2 Heel raise". Empty lines
        ' are dropped.
        Return Text.Split({vbLf(0), ChrW(12)}).Select(Function(L) String.Join(" ", L.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))).Where(Function(L) L <> "").ToList()
    End Function

    ''' <summary>
    ''' Runs Action, answering the message boxes it shows (Yes where asked); returns their text.
    ''' </summary>
    Private Shared Function AnswerMessageBox(ByVal Action As Action) As String
        Dim Texts As New List(Of String)
        ' A Windows Forms timer polls every 100 ms on the UI thread. Its ticks keep firing while a
        ' message box's modal loop runs, so it can answer the boxes Action opens.
        Dim Timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   ' The box is found among the open forms by its type name,
                                   ' MessageBoxForm, and its text is read from the private field
                                   ' msgbox_text.
                                   Dim Box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(F) F.GetType().Name = "MessageBoxForm" AndAlso F.Visible)
                                   If Box Is Nothing Then Exit Sub
                                   Texts.Add(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box))
                                   ' The & mnemonic is stripped before matching Yes. A box with no
                                   ' Yes button is simply closed.
                                   Dim Yes As Button = Box.Controls.OfType(Of Button)().FirstOrDefault(Function(B) B.Text.Replace("&", "") = "Yes")
                                   If Yes IsNot Nothing Then Yes.PerformClick() Else Box.Close()
                               End Sub
        Timer.Start()
        Action()
        ' The timer is disposed once Action returns, which stops the polling. If no box appeared,
        ' the joined result is an empty string.
        Timer.Dispose()
        Return String.Join(vbLf, Texts)
    End Function

    ''' <summary>On the next file dialog (Mono's), types FileName and presses Save or Open; Nothing presses Cancel.</summary>
    Private Shared Sub OnFileDialog(ByVal FileName As String)
        ' OnFileDialog returns at once. It must be called before the click that opens the dialog,
        ' and the timer then waits for a visible form named DialogForm.
        Dim Timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler Timer.Tick, Sub()
                                   Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(F) F.GetType().Name = "DialogForm" AndAlso F.Visible)
                                   If Dialog Is Nothing Then Exit Sub
                                   ' The timer disposes itself as soon as a dialog is found, so it
                                   ' acts on only one dialog.
                                   Timer.Dispose()
                                   Dim Buttons As List(Of Button) = Dialog.Controls.OfType(Of Button)().ToList()
                                   If FileName Is Nothing Then
                                       Buttons.First(Function(B) B.Text = "Cancel").PerformClick()
                                   Else
                                       ' Only plain ComboBox instances, not subclasses, are
                                       ' considered, and the second of them receives the file
                                       ' name. Save or Open is then pressed, so the same code
                                       ' serves both archive and restore.
                                       Dialog.Controls.OfType(Of ComboBox)().Where(Function(C) C.GetType() Is GetType(ComboBox)).ElementAt(1).Text = FileName
                                       Buttons.First(Function(B) B.Text = "Save" Or B.Text = "Open").PerformClick()
                                   End If
                               End Sub
        Timer.Start()
    End Sub

End Class
