Imports System.Linq

' The search tabs: criteria groups ticked on a tab and searched, a tab's boxes kept by its criteria form,
' an exercise's pyramid sets through its history, the client combo of the Client History tab.
Public Class SearchTabTests

    ''' <summary>A shown window holding the tab control, as FmBase holds TBMain.</summary>
    Private Function TabWindow() As CTabControlCustom
        ' Shown so the page is laid out before Top and Bottom positions are compared; the tests
        ' dispose the form again through TB.Parent.
        Dim F As New Form
        Dim TB As New CTabControlCustom
        F.Name = "FmTest"
        F.Size = New Size(1000, 700)
        TB.Dock = DockStyle.Fill
        F.Controls.Add(TB)
        F.Show()
        Return TB
    End Function

    ''' <summary>An exercise with its first picture and its English text, and the given flags set.</summary>
    Private Sub AddExercise(ByVal Counter As Integer, ByVal Name As String, ByVal ParamArray Flags() As String)
        ' Columns and values grow in step, one flag name and one True per flag: AddExercise(1,
        ' "Neck Stretch", "Stretch_Flag", "Static_Flag") runs Insert ... CommonName, Stretch_Flag,
        ' Static_Flag) Values (1, 'E', 'Neck Stretch', 'Neck Stretch', 'Neck Stretch', True,
        ' True). Flags not named are left out of the insert.
        Dim S As String = "Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description, CommonName"
        Dim V As String = ") Values (" & Counter & ", 'E', '" & Name & "', '" & Name & "', '" & Name & "'"
        For Each F As String In Flags
            S = S & ", " & F
            V = V & ", True"
        Next
        DC.Execute(S & V & ")")
        ' Each exercise gets a picture row at sequence 0 naming the placeholder picture
        ' TestEnv.Fresh writes, and an English text row (language 0), keyed by the same counter
        ' and code E.
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (" & Counter & ", 'E', 0, 'Ex0018as', 'S')")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Update_Date) Values (" & Counter & ", 'E', 0, 'Do it.', #01/02/2024#)")
    End Sub



    <Fact>
    Public Sub TickedCriteriaOnASearchTabListExactlyTheMatchingExercises()
        TestEnv.Fresh()
        SetReg("DefaultTabStyle", "List")
        AddExercise(1, "Neck Stretch", "Stretch_Flag", "Static_Flag")
        AddExercise(2, "Hamstring Stretch", "Stretch_Flag", "Dynamic_Flag")
        AddExercise(3, "Wall Push", "Resisted_Flag", "Static_Flag")
        AddExercise(4, "Squat", "Active_Flag", "Dynamic_Flag")
        ' Exercise 5 has the same Stretch and Static flags as exercise 1, plus Pediatrics_Flag, so
        ' only the tab filter set next keeps it out of the results asserted below.
        AddExercise(5, "Baby Neck Stretch", "Stretch_Flag", "Static_Flag", "Pediatrics_Flag")
        ' The tab's own filter (Tabs.Criteria) applies to every search on it.
        DC.Execute("Update Tabs Set Criteria = '[Pediatrics_Flag] = 0' where TabId = 12")
        PopulateGlobalLists()

        Dim TB As CTabControlCustom = TabWindow()
        ' Tab 12 is the row whose Criteria was just set; the page's control names end in that id,
        ' hence LBSearch12 and PBSearch12.
        Dim T As New CTab(12, TB, Nothing, New CExercises, True)
        Dim TP As TabPage = TB.TabPages(0)
        Dim LB As ListBox = Find(TP, "LBSearch12")
        Dim Search As Button = Find(TP, "PBSearch12")

        ' One group per category the tab's criteria fall in, each below the tab's top edge.
        For Each G As String In {"GSpecialized", "GExerciseType", "GPosition", "GPediatricType"}
            Assert.NotNull(Find(TP, G))
        Next
        Assert.True(LB.Top > Find(TP, "GExerciseType").Bottom)

        ' Nothing ticked: the search is refused and nothing is listed.
        Assert.Contains("At least one criteria", AnswerMessageBox(AddressOf Search.PerformClick))
        Assert.Equal(0, LB.Items.Count)

        ' Within a group any box, across groups all.
        CType(Find(TP, "CBStretch"), CheckBox).Checked = True
        CType(Find(TP, "CBStatic"), CheckBox).Checked = True
        Search.PerformClick()
        Assert.Equal({"Neck Stretch"}, LB.Items.Cast(Of String)().ToArray())
        ' Resisted joins Stretch in the same group, widening it to Stretch or Resisted while
        ' Static still applies. Wall Push (3) now passes, and Hamstring Stretch and Squat still
        ' fail on Dynamic.
        CType(Find(TP, "CBResisted"), CheckBox).Checked = True
        Search.PerformClick()
        Assert.Equal({"Neck Stretch", "Wall Push"}, LB.Items.Cast(Of String)().ToArray())
        TB.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub CriteriaFormKeepsTheBoxesItSavesForATab()
        TestEnv.Fresh()
        PopulateGlobalLists()
        Dim F As New FmTabCriteria
        F.TabId = 12
        F.Show()
        ' The tab's boxes come ticked; three are taken off and the rest saved.
        Assert.True(CType(Find(F, "CBPassive"), CheckBox).Checked)
        For Each Name As String In {"CBPassive", "CBMobilization", "CBChild"}
            CType(Find(F, Name), CheckBox).Checked = False
        Next
        F.PBOK.PerformClick()

        Dim RS As New CADORecordset
        RS.Open("Select CriteriaId from TabCriteria where TabId = 12 order by CriteriaId", DB, "", False)
        Assert.Equal({1, 2, 3, 4, 5, 6, 7, 108, 137}, RS.DataTable.Rows.Cast(Of DataRow)().Select(Function(R) CInt(R(0))).ToArray())
        RS.Close()

        Dim F2 As New FmTabCriteria
        F2.TabId = 12
        F2.Show()
        For Each Name As String In {"CBStretch", "CBPassive", "CBMobilization", "CBChild", "CBInfant", "CBCervical"}
            ' The expected value is True for every box except the three cleared before saving, so
            ' the second form must reload exactly what TabCriteria holds.
            Assert.Equal(Name <> "CBPassive" And Name <> "CBMobilization" And Name <> "CBChild", CType(Find(F2, Name), CheckBox).Checked)
        Next
        F2.Dispose()
    End Sub

    <Fact>
    Public Sub ExercisePyramidsSavedInHistoryAreReadBack()
        TestEnv.Fresh()
        PopulateGlobalLists()
        AddExercise(5, "Curl", "Resisted_Flag")
        ' A new CExercise for counter 5, code E, gets its Program and three pyramids in order.
        ' Each AddPyramid takes repetitions, then weight, as the read-back turns (12, 5) into
        ' "12x5".
        Dim E As New CExercise(5, "E", False)
        E.Program = "M"
        E.AddPyramid(12, 5)
        E.AddPyramid(10, 8)
        E.AddPyramid(8, 0)
        Dim Tran = DB.BeginTransaction()
        E.SaveHistory(7, False, 1, Tran)
        Tran.Commit()

        ' A second, fresh object, so the sets can only come from the committed history saved under
        ' 7. Their order and the zero weight of the last must survive.
        Dim Back As New CExercise(5, "E", False)
        Back.GetDBHistory(7)
        Assert.Equal(3, Back.Pyramids.Count)
        Dim Sets As New List(Of String)
        For Each P As CPyramid In Back.Pyramids
            Sets.Add(P.Repetitions & "x" & P.Weight)
        Next
        Assert.Equal({"12x5", "10x8", "8x0"}, Sets.ToArray())
    End Sub

    <Fact>
    Public Sub ClientComboCompletesATypedPrefix()
        TestEnv.Fresh()
        PopulateGlobalLists()
        Dim Clients() As String = {"Adams", "Smith", "Smythe"}
        For I As Integer = 0 To 2
            ' Three clients in History dated today, the date written in invariant MM/dd/yyyy for
            ' the #...# literal whatever the machine's culture.
            DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (" & I + 1 & ", '" & Clients(I) & "', 'Therapist', #" & Now.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)")
        Next
        Dim TB As CTabControlCustom = TabWindow()
        Dim T As New CTabClient(TB, New CExercises)
        T.InitTab()
        CType(Find(TB, "RBClient"), RadioButton).Checked = True
        Dim Combo As CComboBoxAutoComplete = Find(TB, "CmClient")
        Assert.Equal(3, Combo.Items.Count)

        ' Lower-case "smy" matches only Smythe. The text takes the item's own casing, and the
        ' completed tail "the" is left selected so more typing replaces it.
        Combo.Text = "smy"
        Assert.Equal("Smythe", Combo.Text)
        Assert.Equal("the", Combo.SelectedText)
        ' With completion off, "Sm" stays as typed although both Smith and Smythe start with it.
        Combo.Autocomplete = False
        Combo.Text = "Sm"
        Assert.Equal("Sm", Combo.Text)
        TB.Parent.Dispose()
    End Sub

End Class
