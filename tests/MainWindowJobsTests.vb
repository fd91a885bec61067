Imports System.Linq

' The main window as the start opens it: its search tabs, the print list and its buttons, the two
' screens, the toolbar, and handing the program to the print screen.
Public Class MainWindowJobsTests

    ''' <summary>
    ''' A licensed start on a fresh database with the stretches 1-3, up to FmStart.StartFMBase: the
    ''' Print List screen, search results as a list, no start-up tips.
    ''' </summary>
    Private Sub Start()
        Fresh()
        For I As Integer = 1 To 3
            ' All three rows set Stretch_Flag, so the stretch search finds every one of them.
            ' Their common names differ from their descriptions, which lets the toolbar test see
            ' the switch.
            DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, CommonName, Stretch_Flag) Values (" & I & ", 'E', 'Stretch " & I & "', 'Easy stretch " & I & "', True)")
            DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (" & I & ", 'E', 0, 'Ex0018as', 'V')")
            DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Update_Date) Values (" & I & ", 'E', 0, 'Hold it.', 2, 10, #01/02/2024#)")
        Next
        SetReg("List", "True")
        SetReg("DefaultTabStyle", "List")
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        PopulateGlobalLists()
        FStart = New FmStart
        ' The licensed start has run the timer that checks the licence.
        FStart.Timer1.Enabled = False
        ' After this call the tests expect FBase to be shown with the Body Area tab selected.
        FStart.StartFMBase()
    End Sub

    Private Sub Finish()
        ' The main window is disposed before the start form.
        FBase.Dispose()
        FStart.Dispose()
    End Sub

    ''' <summary>Searches the Body Area tab for stretches and double clicks the found rows given.</summary>
    Private Sub Pick(ByVal ParamArray Rows() As Integer)
        ' The search runs on whichever tab is selected, which after Start is Body Area.
        Dim TP As TabPage = FBase.TBMain.SelectedTab
        Dim LB As ListBox = Find(TP, "LBSearch12")
        CType(Find(TP, "CBStretch"), CheckBox).Checked = True
        CType(Find(TP, "PBSearch12"), Button).PerformClick()
        For Each R As Integer In Rows
            ' A double click on the row: the second press, then the release that raises DoubleClick.
            Dim At As Point = LB.GetItemRectangle(R).Location + New Size(5, 2)
            ' The row is selected before the raised events, as the first press of the double click
            ' would select it.
            LB.SelectedIndex = R
            Raise(LB, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 2, At.X, At.Y, 0))
            Raise(LB, "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, At.X, At.Y, 0))
        Next
    End Sub

    Private Function Listed() As String()
        Return FBase.LBSelect.Items.Cast(Of String)().ToArray()
    End Function

    Private Function Counters() As Integer()
        ' The counters are listed in the program's own order, so tests can check that the program
        ' follows the print list.
        Return Enumerable.Range(0, FBase.Exercises.Count).Select(Function(I) CInt(FBase.Exercises.GetExercise(I).Exercise_Counter)).ToArray()
    End Function

    <Fact>
    Public Sub MainWindowOpensFromTheStartWithItsSearchTabs()
        Start()
        Try
            Assert.True(FBase.Visible)
            Assert.Equal(FormWindowState.Normal, FBase.WindowState)
            Assert.Equal("Exercise Pro V5", FBase.Text)
            Dim Tabs As String() = FBase.TBMain.TabPages.Cast(Of TabPage)().Select(Function(P) P.Text).ToArray()
            ' Only the first nine tabs are compared, and the "Client History " text is matched
            ' with its trailing space.
            Assert.Equal({"All", "Find", "Favorites", "Protocols", "Ed. Topics", "Client History ", "Functional Arms", "Functional Legs", "Body Area"}, Tabs.Take(9).ToArray())
            Assert.Equal("Body Area", FBase.TBMain.SelectedTab.Text)
            Assert.True(Find(FBase.TBMain.SelectedTab, "PBSearch12").Visible)

            ' Another tab is built when chosen.
            FBase.TBMain.SelectedIndex = 1
            ' EnFind-1 is asserted only after the tab has been selected, the point at which it is
            ' built.
            Assert.NotNull(Find(FBase.TBMain.TabPages(1), "EnFind-1"))
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub PickingTwoExercisesFillsThePrintList()
        Start()
        Try
            Pick(0)
            Assert.Equal({"Stretch 1"}, Listed())

            ' A row dragged from the found list onto the print list goes where it is dropped.
            Dim Data As New DataObject(DataFormats.Text, "2")
            Dim At As Point = FBase.LBSelect.PointToScreen(New Point(5, 2))
            ' DragEnter is raised before DragDrop, with a point in screen coordinates just inside
            ' the list's top row, so the new row goes in ahead of Stretch 1.
            Raise(FBase.LBSelect, "OnDragEnter", New DragEventArgs(Data, 0, At.X, At.Y, DragDropEffects.Copy, DragDropEffects.None))
            Raise(FBase.LBSelect, "OnDragDrop", New DragEventArgs(Data, 0, At.X, At.Y, DragDropEffects.Copy, DragDropEffects.Copy))
            Assert.Equal({"Stretch 3", "Stretch 1"}, Listed())
            Assert.Equal({3, 1}, Counters())
            ' The picture box is shown once the print list has exercises.
            Assert.True(FBase.ImPic.Visible)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub UpDownDeleteAndClearChangeTheListAndTheProgramAlike()
        Start()
        Try
            Pick(0, 1, 2)
            FBase.LBSelect.SelectedIndex = 2
            ' Up on index 2 swaps the last two rows.
            FBase.PBUp.PerformClick()
            Assert.Equal({"Stretch 1", "Stretch 3", "Stretch 2"}, Listed())
            Assert.Equal({1, 3, 2}, Counters())
            FBase.LBSelect.SelectedIndex = 0
            ' Down on index 0 moves Stretch 3 to index 1, and the selection follows it there, so
            ' the Delete that comes next removes Stretch 1.
            FBase.PBDown.PerformClick()
            Assert.Equal({"Stretch 3", "Stretch 1", "Stretch 2"}, Listed())
            Assert.Equal({3, 1, 2}, Counters())
            Assert.Equal(1, FBase.LBSelect.SelectedIndex)
            FBase.PBDelete.PerformClick()
            Assert.Equal({"Stretch 3", "Stretch 2"}, Listed())
            Assert.Equal({3, 2}, Counters())

            FBase.PBClear.PerformClick()
            Assert.Empty(Listed())
            Assert.Equal(0, FBase.Exercises.Count)
            ' Clear empties the program, while LastExercises still holds the two exercises that
            ' were cleared.
            Assert.Equal(2, FBase.LastExercises.Count)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub PrintListButtonsRefuseWhatTheyCannotDo()
        Start()
        Try
            ' AnswerMessageBox returns the text of the message box the click raised.
            Assert.Equal("At least one exercise must be selected in order to print.", AnswerMessageBox(AddressOf FBase.PBPrint.PerformClick))
            Pick(0, 1)
            ' Index -1 leaves no row selected.
            FBase.LBSelect.SelectedIndex = -1
            Assert.Equal("You must select a row in order to remove it.", AnswerMessageBox(AddressOf FBase.PBDelete.PerformClick))
            FBase.LBSelect.SelectedIndex = 0
            Assert.Equal("This exercise is already at the top of the list.", AnswerMessageBox(AddressOf FBase.PBUp.PerformClick))
            FBase.LBSelect.SelectedIndex = 1
            Assert.Equal("This exercise is already at the bottom of the list.", AnswerMessageBox(AddressOf FBase.PBDown.PerformClick))
            ' Each refused click leaves both the list and the program unchanged.
            Assert.Equal({"Stretch 1", "Stretch 2"}, Listed())
            Assert.Equal({1, 2}, Counters())
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub ToolbarButtonRunsItsMenuItem()
        Start()
        Try
            ' Pick with no rows runs the search but adds nothing.
            Pick()
            Dim Found As ListBox = Find(FBase.TBMain.SelectedTab, "LBSearch12")
            Assert.Equal("Stretch 1", Found.Items(0))

            ' Display Common Names: the found list shows common names, and the menu and button say so.
            Raise(FBase.TBarMain, "OnButtonClick", New ToolBarButtonClickEventArgs(FBase.BBCommon))
            Assert.Equal("Easy stretch 1", Found.Items(0))
            ' The two menu items and the two toolbar buttons act as linked pairs: one of each pair
            ' is on and the other off.
            Assert.True(FBase._ABSearchName_1.Checked)
            Assert.False(FBase._ABSearchName_0.Checked)
            Assert.True(FBase.BBCommon.Pushed)
            Assert.False(FBase.BBAnatomical.Pushed)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub SwitchingToPrintLayoutShowsItsPagesAndTabs()
        Start()
        Try
            Pick(0, 1, 2)
            FBase.ABSearchScreen1.PerformClick()
            ' The first screen's controls are all hidden in print layout.
            Assert.False(FBase.TBMain.Visible Or FBase.LBSelect.Visible Or FBase.PBPrint.Visible Or FBase.ImPic.Visible)
            Assert.True(FBase.TBMain2.Visible And FBase.TBPage.Visible And FBase.CmPerPage.Visible)
            ' The layout's search tab sits inside its tab control on the screen.
            Dim TP As TabPage = FBase.TBMain2.SelectedTab
            Assert.True(Find(TP, "CBStretch").Visible)
            ' The tab page's top-left corner on the screen lies inside TBMain2's client area.
            Assert.True(FBase.TBMain2.RectangleToScreen(FBase.TBMain2.ClientRectangle).Contains(TP.PointToScreen(Point.Empty)))
            Assert.True(FBase.TBPage.Left >= FBase.TBMain2.Right)
            ' Before a pictures-per-page choice there is a single page tab.
            Assert.Equal(1, FBase.TBPage.TabCount)

            ' One picture to a page: a page for each exercise and one to add to.
            FBase.CmPerPage.SelectedIndex = 0
            ' Three exercises, each on its own page, plus one empty page to add to, make four
            ' tabs.
            Assert.Equal(4, FBase.TBPage.TabCount)

            FBase.ABSearchScreen0.PerformClick()
            Assert.True(FBase.TBMain.Visible And FBase.LBSelect.Visible And FBase.PBPrint.Visible)
            Assert.False(FBase.TBMain2.Visible Or FBase.TBPage.Visible Or FBase.CmPerPage.Visible)
            ' Coming back leaves the print list in the order it was picked.
            Assert.Equal({"Stretch 1", "Stretch 2", "Stretch 3"}, Listed())
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub PrintOpensThePrintScreenWithTheSameExercises()
        Start()
        Try
            Pick(0, 2)
            Dim Shown As CExercises = Nothing
            ' The timer waits until the print screen is visible, records its Exercises and closes
            ' it. Shown is read only after PerformClick has returned.
            Dim T As New System.Windows.Forms.Timer
            T.Interval = 100
            AddHandler T.Tick, Sub()
                                   For Each F As Form In Application.OpenForms
                                       If TypeOf F Is FmPrint AndAlso F.Visible Then
                                           T.Stop()
                                           Shown = CType(F, FmPrint).Exercises
                                           F.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            T.Start()
            FBase.PBPrint.PerformClick()
            T.Dispose()
            ' The print screen receives the main window's own CExercises object, not a copy.
            Assert.Same(FBase.Exercises, Shown)
            ' Printing leaves the program's order as picked.
            Assert.Equal({1, 3}, Counters())
        Finally
            Finish()
        End Try
    End Sub

End Class
