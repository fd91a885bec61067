Imports System.Linq
Imports System.Reflection

' The search-tab jobs on a test database under Xvfb: searching the seeded tabs and undoing a
' cleared search, Find, bookmarks, favourites, the picture display, the information tabs and the
' reimbursement letter, the custom-tab wizard, Maintain Tabs, Show/Hide Tabs and the Thera-Band
' collections. Dialogs are modal: a timer started before the click acts on each one as it opens.
Public Class SearchJobsTests
    ''' <summary>
    ''' New PDFs are looked for in a PDF folder under the user's Documents. The reimbursement test
    ''' lists the folder before printing and reads only the files added after.
    ''' </summary>
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")

    ''' <summary>
    ''' A licensed start of the edition on a fresh database holding five exercises, the main window
    ''' open on the Print List screen with every tab's results as a list. Message boxes of the start
    ''' are closed.
    ''' </summary>
    Private Shared Function Open(Optional ByVal Program As String = "P", Optional ByVal Master As Boolean = False) As FmBase
        ' Program is the edition letter passed to Fresh: "P" by default, "T" for the Thera-Band
        ' collection tests and "B" for the software edition test.
        Fresh(Program)
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        SetReg("List", "True")
        SetReg("DefaultTabStyle", "List")
        ' GlobalMaster is set before the window is built, and only the Maintain Tabs test passes
        ' True.
        GlobalMaster = Master
        ' Every tab starts with search type 'L', so results come up as list boxes; the picture
        ' test later finds 'P' stored for its tab.
        DC.Execute("Update Tabs Set DefaultSearchType = 'L'")
        ' The seeded flags decide each search. Stretch covers 1 and 2, Active covers 4 and 5, and
        ' Resisted covers only 3, so ticking Stretch and Active finds every exercise but Wall
        ' Push.
        Ex(1, "Neck Stretch", "Stretch_Flag", "Static_Flag", "Cervical_Flag")
        Ex(2, "Hamstring Stretch", "Stretch_Flag", "Dynamic_Flag")
        Ex(3, "Wall Push", "Resisted_Flag", "Static_Flag")
        Ex(4, "Squat", "Active_Flag", "Dynamic_Flag", "Functional_Flag", "SLSL_Flag")
        Ex(5, "Baby Kick", "Active_Flag", "Dynamic_Flag", "Pediatrics_Flag")
        PopulateGlobalLists()
        FBase = New FmBase
        ' Showing the window through Said with no answers closes any message box of the start with
        ' its close box.
        Said(AddressOf FBase.Show)
        Return FBase
    End Function

    Private Shared Sub Ex(ByVal Counter As Integer, ByVal Name As String, ByVal ParamArray Flags() As String)
        ' Each flag adds one column name and one matching ", True", which keeps the lists aligned.
        ' Ex(3, "Wall Push", "Resisted_Flag", "Static_Flag") inserts 3, 'E', 'Wall Push', 'Easy
        ' Wall Push', True, True.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, CommonName, " & String.Join(", ", Flags) & ") Values (" & Counter & ", 'E', '" & Name & "', 'Easy " & Name & "'" & String.Concat(Flags.Select(Function(F) ", True")) & ")")
        ' Each exercise also gets one picture row at sequence 0 and one text row in language 0,
        ' under the same counter and code 'E'.
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (" & Counter & ", 'E', 0, 'Ex0018as', 'S')")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Update_Date) Values (" & Counter & ", 'E', 0, 'Do it slowly.', #01/02/2024#)")
    End Sub

    ''' <summary>Selects the main window's tab of that title and returns its page.</summary>
    Private Shared Function Tab(ByVal Title As String) As TabPage
        ' Titles are compared after trimming, and First throws when no tab has the title, which
        ' fails the calling test.
        FBase.TBMain.SelectedTab = FBase.TBMain.TabPages.Cast(Of TabPage).First(Function(P) P.Text.Trim() = Title)
        Return FBase.TBMain.SelectedTab
    End Function

    Private Shared Function Titles() As String()
        Return FBase.TBMain.TabPages.Cast(Of TabPage).Select(Function(P) P.Text.Trim()).ToArray()
    End Function

    ''' <summary>
    ''' The cast assumes a ListBox, and items come back as their ToString texts in display order.
    ''' </summary>
    Private Shared Function Names(ByVal LB As Control) As String()
        Return CType(LB, ListBox).Items.Cast(Of Object).Select(Function(I) I.ToString()).ToArray()
    End Function

    Private Shared Function Radio(ByVal Parent As Control, ByVal Text As String) As RadioButton
        ' The walk is depth-first: a matching radio button is taken, otherwise that child's own
        ' controls are searched, and the first result that is not Nothing ends the loop. With no
        ' match the result is Nothing, so a caller setting Checked on it throws.
        For Each C As Control In Parent.Controls
            Radio = If(TypeOf C Is RadioButton AndAlso C.Text = Text, C, Radio(C, Text))
            If Radio IsNot Nothing Then Exit Function
        Next
    End Function

    Private Shared Sub Tick(ByVal Parent As Control, ByVal ParamArray Boxes() As String)
        For Each B As String In Boxes
            ' Setting Checked changes the state without raising Click; ClickBox below raises Click
            ' as well.
            CType(Find(Parent, B), CheckBox).Checked = True
        Next
    End Sub

    Private Shared Sub Press(ByVal Parent As Control, ByVal Name As String)
        CType(Find(Parent, Name), Button).PerformClick()
    End Sub

    ''' <summary>A click on a check box as the user makes it: it turns over and raises Click.</summary>
    Private Shared Sub ClickBox(ByVal Parent As Control, ByVal Name As String)
        ' With the default AutoCheck, a check box's OnClick turns its own state over, so two calls
        ' in a row leave it as it was.
        Raise(Find(Parent, Name), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Opens a list's context menu on its selected row and clicks the item at Path.</summary>
    Private Shared Sub Menu(ByVal LB As Control, ByVal ParamArray Path() As Integer)
        Dim M As Menu = LB.ContextMenu
        ' OnPopup is raised first so the list's handler can set the items for the selected row.
        ' Each Path entry goes one level down, so Menu(LB, 1, 0) clicks the first item of the
        ' second item's submenu. An empty Path leaves the ContextMenu itself, which the cast to
        ' MenuItem rejects.
        Raise(M, "OnPopup", EventArgs.Empty)
        For Each I As Integer In Path
            M = M.MenuItems(I)
        Next
        CType(M, MenuItem).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs Action, answering each message box it shows with the next of Answers (or its close box)
    ''' and returning the boxes' texts.
    ''' </summary>
    Private Shared Function Said(ByVal Action As Action, ByVal ParamArray Answers() As String) As List(Of String)
        ' A WinForms timer ticks on the UI thread, and a modal message box keeps pumping messages,
        ' so the tick runs while Action is blocked inside the box.
        Dim Texts As New List(Of String), T As New Timer With {.Interval = 100}
        AddHandler T.Tick,
            Sub()
                ' The box is found by its type name, and its text is read from a private field by
                ' reflection. A tick that finds no visible box does nothing and waits for the next
                ' tick.
                Dim Box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType().Name = "MessageBoxForm" AndAlso F.Visible)
                If Box Is Nothing Then Exit Sub
                Texts.Add(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
                ' The n-th box gets Answers(n-1). Past the end the answer is empty, no button
                ' matches, and the box is closed. With Answers {"Yes"}, the first box is answered
                ' Yes and a second one is closed.
                Dim Answer As String = If(Texts.Count <= Answers.Length, Answers(Texts.Count - 1), "")
                ' Ampersands are stripped, so a mnemonic caption such as &Yes compares as Yes.
                Dim B As Button = Box.Controls.OfType(Of Button).FirstOrDefault(Function(C) C.Text.Replace("&", "") = Answer)
                If B Is Nothing Then Box.Close() Else B.PerformClick()
            End Sub
        T.Start()
        Try
            Action()
        Finally
            ' Disposing in Finally stops the timer even when Action throws, so it cannot answer
            ' boxes of a later step.
            T.Dispose()
        End Try
        Return Texts
    End Function

    '--------------------------------------------------------------------------------------------
    ' Finding exercises.

    <Fact>
    Public Sub SearchOnEachSeededTabAndUndoAClearedSearch()
        Open()
        Try
            ' A tab's Tag is the suffix of its control names, so one loop serves each tab. All and
            ' Body Area return the four stretch or active exercises, while Functional Legs gives
            ' only Squat.
            Dim Expected As New Dictionary(Of String, String()) From {{"All", {"Baby Kick", "Hamstring Stretch", "Neck Stretch", "Squat"}}, {"Body Area", {"Baby Kick", "Hamstring Stretch", "Neck Stretch", "Squat"}}, {"Functional Legs", {"Squat"}}}
            For Each Title As String In Expected.Keys
                Dim P As TabPage = Tab(Title)
                Tick(P, "CBStretch", "CBActive")
                Press(P, "PBSearch" & P.Tag)
                Assert.Equal(Expected(Title), Names(Find(P, "LBSearch" & P.Tag)))
            Next
            ' Functional Arms keeps to its own filter, which none of them meets.
            Dim Arms As TabPage = Tab("Functional Arms")
            Tick(Arms, "CBStretch", "CBActive")
            Assert.Equal({"No exercises with this search criteria found."}, Said(Sub() Press(Arms, "PBSearch37")))

            Dim Legs As TabPage = Tab("Functional Legs")
            ' Clear empties the list and enables Undo. One Undo restores both the results and the
            ' ticked boxes and then disables itself, so it holds a single step.
            Press(Legs, "PBClear36")
            Assert.Empty(Names(Find(Legs, "LBSearch36")))
            Assert.True(FBase.ABUndo.Enabled)
            FBase.ABUndo.PerformClick()
            Assert.Equal({"Squat"}, Names(Find(Legs, "LBSearch36")))
            Assert.True(CType(Find(Legs, "CBActive"), CheckBox).Checked)
            Assert.False(FBase.ABUndo.Enabled)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub FindByNameNumberProtocolAndTopic()
        Open()
        ' Protocol 1300 is exercise 1300 of code 'P'. Its steps are Squat (exercise 4, code 'E')
        ' and, flagged as standard, text 7, which Standard_Text names 'Knee care at home'.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description) Values (1300, 'P', 'Knee', 'Knee rehab')")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq) Values (1300, 4, 'E', 1)")
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (1300, 7, 'P', 2, True)")
        DC.Execute("Insert into Standard_Text (Text_Counter, Language_Code, Description, FileName) Values (7, 0, 'Knee care at home', 'PE00007')")
        Try
            Dim P As TabPage = Tab("Find")
            Dim Found As Func(Of String, String, Object) =
                Function(Kind, Text)
                    ' The search box is emptied before the radio changes and filled after it. When
                    ' the protocol tree is visible it is read instead of the list, each node as
                    ' "name: step, step".
                    Find(P, "EnFind-1").Text = ""
                    Radio(P, Kind).Checked = True
                    Find(P, "EnFind-1").Text = Text
                    Press(P, "PBSearch-1")
                    Dim Tree As TreeView = Find(P, "TRProtocol-1")
                    If Tree.Visible Then Return Tree.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text & ": " & String.Join(", ", N.Nodes.Cast(Of TreeNode).Select(Function(I) I.Text))).ToArray()
                    Return Names(Find(P, "LBSearch"))
                End Function
            ' "stretch and not neck" works as a boolean search: it drops Neck Stretch and keeps
            ' Hamstring Stretch.
            Assert.Equal({"Hamstring Stretch"}, Found("Anatomical Name", "stretch and not neck"))
            Assert.Equal({"Easy Squat"}, Found("Common Name", "squat"))
            Assert.Equal({"3 - Wall Push"}, Found("Exercise Number", "3"))
            ' The protocol node shows both descriptions of exercise 1300, and its two steps are
            ' listed with Squat before the standard text.
            Assert.Equal({"Knee - Knee rehab: Squat, Knee care at home"}, Found("Protocols", "knee"))
            Assert.Equal({"Knee care at home"}, Found("Education Topics", "knee"))
            Assert.Equal({"A valid number must be entered for the search to function."}, Said(Sub() Found("Exercise Number", "three")))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub FiltersMenuOfAMatrixSiteChoosesTheOfficesSearched()
        Open()
        ' With Matrix on and the office set to EAST, the two new stretches are coded EAST and
        ' REGION, while the five seeded ones stay as Ex inserted them.
        SetReg("Matrix", "True")
        SetReg("Office", "EAST")
        Facilities()
        Ex(6, "Clinic Stretch", "Stretch_Flag")
        Ex(7, "Region Stretch", "Stretch_Flag")
        DC.Execute("Update Exercise Set Office_Code = 'EAST' where Exercise_Counter = 6")
        DC.Execute("Update Exercise Set Office_Code = 'REGION' where Exercise_Counter = 7")
        Try
            Dim P As TabPage = Tab("All")
            Tick(P, "CBStretch")
            Press(P, "PBSearch-5")
            Assert.Equal({"Clinic Stretch", "Hamstring Stretch", "Neck Stretch", "Region Stretch"}, Names(Find(P, "LBSearch-5")))
            ' The Clinic button drops the EAST exercise from the next search. Professional then
            ' drops the REGION one too, and the seeded stretches stay in every search.
            FBase.ABClinic.PerformClick()
            Press(P, "PBSearch-5")
            Assert.Equal({"Hamstring Stretch", "Neck Stretch", "Region Stretch"}, Names(Find(P, "LBSearch-5")))
            ' Professional adds the offices above the clinic.
            FBase.ABProfessional.PerformClick()
            Press(P, "PBSearch-5")
            Assert.Equal({"Hamstring Stretch", "Neck Stretch"}, Names(Find(P, "LBSearch-5")))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub BookmarkPutsAnExerciseFirstUntilItIsRemoved()
        Open()
        Try
            Dim P As TabPage = Tab("All")
            Dim LB As ListBox = Find(P, "LBSearch-5")
            Tick(P, "CBStretch")
            Press(P, "PBSearch-5")
            ' Only the stretch results are listed, so Neck Stretch is one of two rows.
            LB.SelectedItem = "Neck Stretch"
            ' Bookmarking writes a leading asterisk into both Exercise_Description and CommonName
            ' in the database, and the list puts the starred row first.
            Menu(LB, 0)
            Assert.Equal({"*Neck Stretch", "Hamstring Stretch"}, Names(LB))
            Assert.Equal({"*Neck Stretch|*Easy Neck Stretch"}, Rows("Select Exercise_Description, CommonName from Exercise where Exercise_Counter = 1"))
            ' On the starred row the same menu item reads Remove Bookmark, and using it returns
            ' the list to name order.
            LB.SelectedIndex = 0
            Menu(LB, 0)
            Assert.Equal("Remove Bookmark", LB.ContextMenu.MenuItems(0).Text)
            Assert.Equal({"Hamstring Stretch", "Neck Stretch"}, Names(LB))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub FavouritesAddedFromATabArePickedOnTheFavoritesTab()
        Open()
        Try
            Dim P As TabPage = Tab("All")
            Dim LB As ListBox = Find(P, "LBSearch-5")
            Tick(P, "CBActive")
            Press(P, "PBSearch-5")
            LB.SelectedItem = "Squat"
            ' Paths 1,1 and 1,0 pick entries of the favourites submenu. The stored rows show that
            ' entry 1 files Squat under practitioner code 2, and entry 0 files Baby Kick under -1.
            Menu(LB, 1, 1)
            LB.SelectedItem = "Baby Kick"
            Menu(LB, 1, 0)
            Assert.Equal({"-1|5", "2|4"}, Rows("Select Practitioner_Code, Exercise_Counter from Favorites order by Practitioner_Code"))

            Dim Fav As TabPage = Tab("Favorites")
            Dim Staff As ComboBox = Fav.Controls.OfType(Of ComboBox).First()
            Dim Picked As ListBox = Find(Fav, "LBSearch-17")
            ' Staff entry 1 shows as Therapist and lists only Squat; entry 0 later lists both
            ' favourites.
            Staff.SelectedIndex = 1
            Press(Fav, "PBSearch")
            Assert.Equal("Therapist", Staff.Text)
            Assert.Equal({"Squat"}, Names(Picked))
            Picked.SelectedIndex = 0
            ' Double-clicking the listed name and double-clicking the ImView picture each add
            ' Squat to the selection, so Squat ends up there twice.
            Raise(Picked, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal({"Squat"}, Names(FBase.LBSelect))
            Raise(Fav.Controls.Cast(Of Control).First(Function(C) "ImView".Equals(C.Tag)), "OnDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.Equal({"Squat", "Squat"}, Names(FBase.LBSelect))

            Staff.SelectedIndex = 0
            Press(Fav, "PBSearch")
            Assert.Equal({"Baby Kick", "Squat"}, Names(Picked))
            Staff.SelectedIndex = 1
            Press(Fav, "PBSearch")
            ' Removing the therapist's only favourite deletes the 2|4 row, leaves Baby Kick's row,
            ' and brings up the no-result message.
            Picked.SelectedIndex = 0
            Assert.Equal({"No exercises with this search criteria found."}, Said(Sub() Press(Fav, "PBRemove")))
            Assert.Equal({"-1|5"}, Rows("Select Practitioner_Code, Exercise_Counter from Favorites"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub PicturesShowEveryFoundExerciseOnTheirPage()
        Open()
        Try
            Dim P As TabPage = Tab("All")
            Tick(P, "CBStretch", "CBActive")
            Press(P, "PBSearch-5")
            ' The first style button switches this tab to pictures: the list hides, and each found
            ' exercise gets an ImPic picture and an LPic name label.
            FBase.ABSearchList1.PerformClick()
            ' Shown keeps the visible controls whose Tag is the given kind and sorts them left to
            ' right, so label texts come out in on-screen order.
            Dim Shown As Func(Of String, Control()) = Function(Kind) P.Controls.Cast(Of Control).Where(Function(C) Kind.Equals(C.Tag) AndAlso C.Visible).OrderBy(Function(C) C.Left).ToArray()
            Assert.False(Find(P, "LBSearch-5").Visible)
            Assert.Equal({"Baby Kick", "Hamstring Stretch", "Neck Stretch", "Squat"}, Shown("LPic").Select(Function(L) L.Text).ToArray())
            ' Side by side along one row, each name under its picture.
            Dim Pics As Control() = Shown("ImPic")
            Assert.Equal(4, Pics.Length)
            Assert.Equal(1, Pics.Select(Function(C) C.Top).Distinct().Count())
            Assert.True(Shown("LPic").All(Function(L) L.Top >= Pics(0).Bottom))

            ' The second style keeps the four pictures but hides the labels, and it stores 'P' as
            ' the All tab's DefaultSearchType (tab -5).
            FBase.ABSearchList2.PerformClick()
            Assert.Empty(Shown("LPic"))
            Assert.Equal(4, Shown("ImPic").Length)
            Assert.Equal({"P"}, Rows("Select DefaultSearchType from Tabs where TabId = -5"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub InformationTabsAndTheReimbursementLetter()
        Open("T")
        Try
            ' Each information tab builds its own page when chosen.
            Dim Learn As TabPage = Tab("Learn How to Use " & Security.Title)
            Assert.Contains("1) Search and Print", Learn.Controls.OfType(Of LinkLabel).Select(Function(L) L.Text))

            Dim Page As TabPage = Tab("Client Reimbursement")
            ' Single requires exactly one CTabInfo3 among the tab objects. The letter's controls
            ' are then read from its private fields by reflection.
            Dim Info As Object = CType(FBase.CTabs, IList).OfType(Of CTabInfo3).Single()
            Dim Field As Func(Of String, Control) = Function(N) Info.GetType().GetField(N, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Info)
            ' Printing without a client name stops at a message box and writes no letter.
            Assert.Equal({"A client name must be entered."}, Said(AddressOf CType(Field("PBPrint"), Button).PerformClick))
            Field("EnClientName").Text = "Smith"
            Field("EnFacility").Text = "Main Clinic"
            Field("EnPractitioner").Text = "Jones"
            CType(Field("CBElastic"), CheckBox).Checked = True
            Field("EnQElastic").Text = "2"
            Field("EnAElastic").Text = "12.50"
            ' The folder is created first so GetFiles cannot fail on a missing folder, and its
            ' current files are listed so only PDFs from this print are read.
            Directory.CreateDirectory(PdfFolder)
            Dim Before As String() = Directory.GetFiles(PdfFolder)
            ' The handler is armed before the click because the print opens a modal form and the
            ' click does not return while it is up. The handler presses that form's OK button.
            OnDialog(Of Form)(Sub(D) D.Controls.OfType(Of Button).First(Function(B) B.Text = "OK").PerformClick(), "DialogForm")
            CType(Field("PBPrint"), Button).PerformClick()
            Dim Letter As String = ""
            ' The letter may appear after the click returns, so new PDFs are checked every 250 ms
            ' for up to 120 tries (about 30 seconds) until one contains Smith.
            For Wait As Integer = 1 To 120
                Letter = String.Concat(Directory.GetFiles(PdfFolder).Except(Before).Select(Function(F) ReportTests.PdfText(F)).Where(Function(T) T.Contains("Smith")))
                If Letter <> "" Then Exit For
                Threading.Thread.Sleep(250)
            Next
            Assert.Contains("Product Reimbursement", Letter)
            ' pdftotext -layout separates columns with runs of spaces, so the pattern allows them
            ' between the name, the quantity 2 and the amount. \S* allows characters such as a
            ' currency sign before 12.50.
            Assert.Matches("Thera-Band® Exercise Band +2 +\S*12.50", Letter)
            Assert.Contains("Jones", Letter)
        Finally
            Done()
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    ' Keeping the tabs.

    ''' <summary>
    ''' Add > New Custom Search Tab with check boxes: the criteria given, then a group of the ticked
    ''' exercises; Cancel ends the wizard at any step.
    ''' </summary>
    Private Shared Sub Wizard(ByVal Name As String, ByVal Criteria As String(), ByVal Group As String, ByVal ParamArray Members() As String)
        ' Each handler arms the next step's handler before pressing Next, because the next step
        ' opens modally inside that click. A step that refuses to advance is still visible after
        ' Next, and Cancel then ends the wizard there.
        OnDialog(Of FmAddTab1)(
            Sub(A1)
                A1.EnTabName.Text = Name
                OnDialog(Of FmAddTab2)(
                    Sub(A2)
                        A2.RBCheckBox.Checked = True
                        OnDialog(Of FmAddTab3)(
                            Sub(A3)
                                Tick(A3, Criteria)
                                OnDialog(Of FmAddTab5)(
                                    Sub(A5)
                                        A5.RBCustom.Checked = True
                                        OnDialog(Of FmAddTab6)(
                                            Sub(A6)
                                                A6.EnCriteria.Text = Group
                                                OnDialog(Of FmAddTab7)(
                                                    Sub(A7)
                                                        For Each M As String In Members
                                                            ' IndexOf finds each member by its text; a name not
                                                            ' in the list gives -1, and SetItemChecked throws.
                                                            A7.LBList.SetItemChecked(A7.LBList.Items.IndexOf(M), True)
                                                        Next
                                                        A7.PBDone.PerformClick()
                                                    End Sub)
                                                A6.PBNext.PerformClick()
                                            End Sub)
                                        A5.PBNext.PerformClick()
                                    End Sub)
                                A3.PBNext.PerformClick()
                                If A3.Visible Then A3.PBCancel.PerformClick()
                            End Sub)
                        A2.PBNext.PerformClick()
                    End Sub)
                A1.PBNext.PerformClick()
                If A1.Visible Then A1.PBCancel.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub WizardMakesACustomTabOfAnExerciseGroup()
        Open()
        Try
            ' The three ticked boxes give tab 1000 three criteria rows: 3, 4 and 5. Squat and Wall
            ' Push (counters 4 and 3) become the links of the group Knee exercises.
            Wizard("Knee Group", {"CBStretch", "CBActive", "CBResisted"}, "Knee exercises", "Squat", "Wall Push")
            FBase.ABNewTab.PerformClick()
            Assert.Equal({"1000|Knee Group|Custom 1|True"}, Rows("Select TabId, Name, Description, VisibleFlag from Tabs where TabId >= 1000"))
            Assert.Equal({"3", "4", "5"}, Rows("Select CriteriaId from TabCriteria where TabId = 1000 order by CriteriaId"))
            Assert.Equal({"1000|Knee exercises"}, Rows("Select TabId, Description from TabExerciseCriteria, ExerciseCriteria where TabExerciseCriteria.ExerciseCriteriaId = ExerciseCriteria.ExerciseCriteriaId"))
            Assert.Equal({"3", "4"}, Rows("Select Exercise_Counter from ExerciseCriteriaLink order by Exercise_Counter"))

            Dim P As TabPage = Tab("Knee Group")
            Tick(P, "CBStretch", "CBActive", "CBResisted")
            ' Stretch and Active alone match four exercises on All, yet this tab returns only its
            ' group's two members.
            Press(P, "PBSearch1000")
            Assert.Equal({"Squat", "Wall Push"}, Names(Find(P, "LBSearch1000")))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub WizardRefusesAUsedNameNoCriteriaAndAThirdTab()
        Open()
        Try
            Wizard("Body Area", {}, "")
            ' Body Area is a seeded tab name, so the wizard is refused with this one message.
            Assert.Equal({"Tab Name already exists. Please choose a new name."}, Said(AddressOf FBase.ABNewTab.PerformClick))
            Forget()
            Wizard("Mine", {}, "")
            ' A new name with no boxes ticked is refused as well, and neither attempt leaves a tab
            ' with an id of 1000 or more.
            Assert.Equal({"At least one criteria must be selected for the tab."}, Said(AddressOf FBase.ABNewTab.PerformClick))
            Assert.Empty(Rows("Select TabId from Tabs where TabId >= 1000"))
            Forget()

            ' Two custom tabs already in Tabs reach the limit, so the click gives a single message
            ' and needs no wizard handlers.
            DC.Execute("Insert into Tabs (TabId, Name, TabOrder) Values (1000, 'One', 40)")
            DC.Execute("Insert into Tabs (TabId, Name, TabOrder) Values (1001, 'Two', 41)")
            Assert.StartsWith("Only 2 Custom Search Tabs may be added.", Said(AddressOf FBase.ABNewTab.PerformClick).Single())
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub MaintainTabsAddsRenamesMovesAndDeletesATab()
        Open(Master:=True)
        Try
            ' Messages gathers the boxes of the whole run in order. KeptOpen records whether the
            ' filter form was still open after Cancel.
            Dim Messages As New List(Of String), KeptOpen As Boolean
            OnDialog(Of FmMaintainTabs)(
                Sub(M)
                    OnDialog(Of FMTabName)(
                        Sub(N)
                            N.EnTabName.Text = "Neck Tab"
                            N.EnDescription.Text = "Neck exercises"
                            OnDialog(Of FmTabFilter)(
                                Sub(TF)
                                    ' ClickBox is used instead of Tick so the filter form gets the
                                    ' click on Cervical, which is stored as the tab's criterion
                                    ' ([Cervical_Flag] <> 0).
                                    ClickBox(TF, "CBCervical")
                                    ' Cancel at the save prompt keeps the screen open.
                                    Messages.AddRange(Said(AddressOf TF.PBCancel.PerformClick, "Cancel"))
                                    ' A DialogResult still None means Cancel did not close the
                                    ' form.
                                    KeptOpen = TF.DialogResult = DialogResult.None
                                    OnDialog(Of FmTabCriteria)(
                                        Sub(TC)
                                            Tick(TC, "CBStretch", "CBActive")
                                            TC.PBDone.PerformClick()
                                        End Sub)
                                    TF.PBNext.PerformClick()
                                End Sub)
                            N.PBNext.PerformClick()
                        End Sub)
                    ' Add runs the name, filter and criteria steps in turn, and the new tab is
                    ' saved as id 38 with criteria 3 and 4.
                    M.PBAdd.PerformClick()
                    M.LBTabs.SelectedItem = "Neck Tab"
                    OnDialog(Of FMTabName)(
                        Sub(N)
                            N.EnTabName.Text = "Neck Exercises"
                            N.PBOK.PerformClick()
                        End Sub)
                    M.PBEdit.PerformClick()
                    M.LBTabs.SelectedItem = "Neck Exercises"
                    ' Two moves up place the renamed tab between Functional Legs and Body Area, at
                    ' TabOrder 9.
                    M.PBUp.PerformClick()
                    M.PBUp.PerformClick()
                    M.LBTabs.SelectedItem = "Find"
                    ' Find is a base tab, so Edit only explains that its position alone may
                    ' change.
                    Messages.AddRange(Said(AddressOf M.PBEdit.PerformClick))
                    M.PBCancel.PerformClick()
                End Sub)
            FBase.ABMaintainTabs.PerformClick()
            Assert.True(KeptOpen)
            Assert.Equal({"Do you want to save before exiting?", "Base tabs may not be edited. Only their position may be changed."}, Messages)
            Assert.Equal({"38|Neck Exercises|Neck exercises|([Cervical_Flag] <> 0)|9"}, Rows("Select TabId, Name, Description, Criteria, TabOrder from Tabs where TabId = 38"))
            Assert.Equal({"3", "4"}, Rows("Select CriteriaId from TabCriteria where TabId = 38 order by CriteriaId"))
            Assert.Equal({"Functional Legs", "Neck Exercises", "Body Area", "More Exercises from ElteTo"}, Titles().Skip(7).ToArray())
            Dim P As TabPage = Tab("Neck Exercises")
            Tick(P, "CBStretch")
            Press(P, "PBSearch38")
            ' The tab's cervical filter keeps Hamstring Stretch out of this stretch search.
            Assert.Equal({"Neck Stretch"}, Names(Find(P, "LBSearch38")))

            OnDialog(Of FmMaintainTabs)(
                Sub(M)
                    M.LBTabs.SelectedItem = "Neck Exercises"
                    ' Deleting is confirmed with Yes, which removes the tab's Tabs and TabCriteria
                    ' rows and its title.
                    Messages = Said(AddressOf M.PBDelete.PerformClick, "Yes")
                    M.PBCancel.PerformClick()
                End Sub)
            FBase.ABMaintainTabs.PerformClick()
            Assert.Equal({"Are you sure you want to delete this tab?"}, Messages)
            Assert.Empty(Rows("Select TabId from Tabs where TabId = 38 union all Select TabId from TabCriteria where TabId = 38"))
            Assert.DoesNotContain("Neck Exercises", Titles())
        Finally
            Done()
        End Try
    End Sub

    ''' <summary>
    ''' Specialized's only pediatric boxes, "Ped. Infant" and "Ped. Child", which the Pediatric Type
    ''' group (Motor, Skills) depends on.
    ''' </summary>
    Private Shared Sub PediatricBoxes()
        ' Criterion 1 is removed, and criteria 108 and 109 become the pediatric boxes of category
        ' 1. Motor and Skills are added in category 9 and put on tab 12, and then
        ' PopulateGlobalLists runs again.
        DC.Execute("Delete from SearchCriteria where CriteriaId = 1")
        DC.Execute("Update SearchCriteria Set CategoryId = 1, Name = 'Ped. Infant' where CriteriaId = 108")
        DC.Execute("Update SearchCriteria Set CategoryId = 1, Name = 'Ped. Child' where CriteriaId = 109")
        DC.Execute("Insert into SearchCriteria (CriteriaId, Name, Criteria, CategoryId, CriteriaOrder) Values (110, 'Motor', 'Motor_Flag', 9, 1)")
        DC.Execute("Insert into SearchCriteria (CriteriaId, Name, Criteria, CategoryId, CriteriaOrder) Values (111, 'Skills', 'Skills_Flag', 9, 2)")
        DC.Execute("Insert into TabCriteria (TabId, CriteriaId) Values (12, 110)")
        DC.Execute("Insert into TabCriteria (TabId, CriteriaId) Values (12, 111)")
        PopulateGlobalLists()
    End Sub

    <Fact>
    Public Sub PediatricTypeFollowsThePediatricBoxesOnTheTabForms()
        Fresh()
        PediatricBoxes()
        ' Tab 12 of type E is opened without the main window. Boxes are found as CB plus the
        ' criterion's name without spaces, so 'Ped. Infant' is CBPed.Infant.
        Dim TF As New FmTabFilter With {.TabId = 12, .TabType = "E"}
        TF.Show()
        Dim Group As Control = Find(TF, "GPediatricType")
        ' The Pediatric Type group is enabled only while a pediatric box is ticked, so two clicks
        ' on Ped. Infant turn it on and off again.
        Assert.False(Group.Enabled)
        ClickBox(TF, "CBPed.Infant")
        Assert.True(Group.Enabled)
        ClickBox(TF, "CBPed.Infant")
        Assert.False(Group.Enabled)
        TF.Dispose()

        ' The criteria form clears the group once neither pediatric box is ticked.
        Dim TC As New FmTabCriteria With {.TabId = 12, .TabType = "E"}
        TC.Show()
        ' On the criteria form, ticking Ped. Infant also ticks Motor; after the click on Ped.
        ' Child, neither Motor nor Skills is ticked.
        ClickBox(TC, "CBPed.Infant")
        Assert.True(CType(Find(TC, "CBMotor"), CheckBox).Checked)
        ClickBox(TC, "CBPed.Child")
        Assert.False(CType(Find(TC, "CBMotor"), CheckBox).Checked Or CType(Find(TC, "CBSkills"), CheckBox).Checked)
        TC.Dispose()
    End Sub

    <Fact>
    Public Sub ExclusionsOfATabLeaveOutWhatItsFilterAsks()
        Fresh()
        Ex(1, "Neck Stretch", "Stretch_Flag", "Cervical_Flag")
        Ex(2, "Squat", "Active_Flag", "Cervical_Flag")
        Ex(3, "Chin Tuck", "Cervical_Flag")
        ' Category 3 is made exclusive and tab 12 is given a stretch filter before the lists are
        ' populated and the form is opened.
        DC.Execute("Update SearchCategory Set Exclusive = True where CategoryId = 3")
        DC.Execute("Update Tabs Set Criteria = '([Stretch_Flag] <> 0)' where TabId = 12")
        PopulateGlobalLists()
        Dim TC As New FmTabCriteria With {.TabId = 12, .TabType = "E"}
        TC.Show()
        ' Every exercise type box is unticked before OK, which stores the tab's ExclusiveCriteria.
        For Each B As CheckBox In Find(TC, "GExerciseType").Controls
            B.Checked = False
        Next
        TC.PBOK.PerformClick()

        Dim Exclusive As String = Rows("Select ExclusiveCriteria from Tabs where TabId = 12").Single()
        Assert.Equal("((Active_Flag = 0 and Resisted_Flag = 0 and Passive_Flag = 0 and Mobilization_Flag = 0 and Functional_Flag = 0) or (Both_Flag <> 0))", Exclusive)
        ' Used as a filter, the expression keeps exercises with no other type flag or with
        ' Both_Flag. Chin Tuck (no type flag) and Neck Stretch (Stretch only) pass, while Squat
        ' fails on Active_Flag.
        Assert.Equal({"Chin Tuck", "Neck Stretch"}, Rows("Select Exercise_Description from Exercise where " & Exclusive & " order by 1"))
    End Sub

    <Fact>
    Public Sub ShowHideTabsHidesAndMovesTabs()
        Open()
        Try
            Dim Selected As Object = Nothing
            OnDialog(Of FmShowTabs)(
                Sub(S)
                    ' Unticking hides Functional Arms, Body Area moves up one place and Find down
                    ' one, and the selection follows Find as it moves.
                    S.LBTabs.SetItemChecked(S.LBTabs.Items.IndexOf("Functional Arms"), False)
                    S.LBTabs.SelectedItem = "Body Area"
                    S.PBUp.PerformClick()
                    S.LBTabs.SelectedItem = "Find"
                    S.PBDown.PerformClick()
                    Selected = S.LBTabs.SelectedItem
                    S.PBOk.PerformClick()
                End Sub)
            FBase.ABShowTabs.PerformClick()
            Assert.Equal("Find", Selected)
            Assert.Equal({"All", "Favorites", "Find", "Protocols", "Ed. Topics", "Client History", "Body Area", "Functional Legs", "More Exercises from ElteTo"}, Titles())
            ' Hiding is stored as VisibleFlag 0, and Functional Arms is the only hidden tab
            ' afterwards.
            Assert.Equal({"Functional Arms"}, Rows("Select Name from Tabs where VisibleFlag = 0"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub TheraBandEditionSwitchesTabCollections()
        Open("T")
        Try
            Dim Collection As String() = {"Favorites", "Ed. Topics", "Client Reimbursement", "Biofreeze® Info", "Protocols", "Thera-Band® Info", "Learn How to Use " & Security.Title, "Thera-Band®"}
            ' The T edition starts on the Thera-Band collection, with its button shown and
            ' checked.
            Assert.True(FBase.ABTherabandTabs.Visible And FBase.ABTherabandTabs.Checked)
            Assert.Equal(Collection, Titles())
            ' Switching to the Expert tabs first brings up a demonstration-copy message, then
            ' shows the other collection and unchecks the Thera-Band button.
            Assert.StartsWith("This is a demonstration copy of Exercise Expert", Said(AddressOf FBase.ABExpertTabs.PerformClick).First())
            Assert.Equal({"Find", "Favorites", "Protocols", "Ed. Topics", "Functional Arms", "Functional Legs", "Thera-Band®"}, Titles())
            Assert.False(FBase.ABTherabandTabs.Checked)
            ' Switching back restores the same titles and selects the first tab.
            Said(AddressOf FBase.ABTherabandTabs.PerformClick)
            Assert.Equal(Collection, Titles())
            Assert.Equal(0, FBase.TBMain.SelectedIndex)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub ShowHideTabsListsTheTheraBandTabsInTheSoftwareEdition()
        Open("B")
        Try
            Dim Listed As String() = Nothing
            OnDialog(Of FmShowTabs)(
                Sub(S)
                    ' The list is copied before any change. Then Biofreeze® Info is unticked and
                    ' Thera-Band® Info moved up before OK.
                    Listed = S.LBTabs.Items.Cast(Of String).ToArray()
                    S.LBTabs.SetItemChecked(S.LBTabs.Items.IndexOf("Biofreeze® Info"), False)
                    S.LBTabs.SelectedItem = "Thera-Band® Info"
                    S.PBUp.PerformClick()
                    S.PBOk.PerformClick()
                End Sub)
            Said(AddressOf FBase.ABShowTabs.PerformClick)
            Assert.Contains("Client Reimbursement", Listed)
            ' With Biofreeze® Info hidden and Thera-Band® Info moved up, the first three titles
            ' are Client Reimbursement, Thera-Band® Info and Protocols.
            Assert.Equal({"Client Reimbursement", "Thera-Band® Info", "Protocols"}, Titles().Take(3))
        Finally
            Done()
        End Try
    End Sub

End Class
