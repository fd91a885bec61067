Imports System.Linq
Imports System.Reflection

' Education topics and protocols as a user works them: write, file, translate and print a topic;
' make a protocol from the selection, edit, print, delete and restore it; pick both from their tabs.
Public Class TopicProtocolJobsTests

    ''' <summary>A licensed start on a fresh database with the main window shown on its print list.</summary>
    Private Shared Function Start() As String
        Start = Fresh()
        PopulateGlobalLists()
        ' These settings are written before FmBase is built, so the main window opens with them.
        ' Pump then lets the shown window finish its queued work.
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        SetReg("List", "True")
        SetReg("DefaultTabStyle", "List")
        FBase = New FmBase
        FBase.Show()
        Pump()
    End Function

    Private Shared Sub Pump()
        ' Ten rounds of DoEvents with 20 ms sleeps, about 200 ms, so posted messages and timer
        ' ticks run on the test thread before the next check.
        For I As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Private Shared Sub Exercise(ByVal N As Integer, ByVal Name As String, ByVal Flag As String)
        ' One exercise with the single flag named by Flag, the shared placeholder picture, and an
        ' English text of 2 sets of 10 repetitions.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, CommonName, " & Flag & ") Values (" & N & ", 'E', '" & Name & "', '" & Name & "', True)")
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (" & N & ", 'E', 0, 'Ex0018as', 'S')")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Update_Date) Values (" & N & ", 'E', 0, 'Do the " & Name & ".', 2, 10, 3, 1, #1/2/2020#)")
    End Sub

    ''' <summary>Topic 1, "Knee care", filed under Orthopedics, with its English text.</summary>
    Private Shared Sub KneeCare()
        DC.Execute("Insert into Standard_Text (Text_Counter, Language_Code, Description, FileName, Orthopedics_Flag) Values (1, 0, 'Knee care', 'PE00001', True)")
        ' The topic's text is an RTF file in PicPath named by the row's FileName; later tests read
        ' it and overwrite it.
        File.WriteAllText(PicPath & "PE00001.tx", "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\pard\f0\fs24 Ice the knee.\par}")
    End Sub

    ''' <summary>
    ''' Protocol N "Knee rehab" (Stretch) of the items given as counters, 0 for topic 1, saved as
    ''' the protocol editor saves them, with the comment "Go slowly.".
    ''' </summary>
    Private Shared Sub Protocol(ByVal N As Short, ByVal Dated As String, ByVal ParamArray Items() As Integer)
        ' A protocol is itself an Exercise row with code P and counter N. Dated fills Update_Date,
        ' which the restore test sets to 1/1/1900.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, Exercise_Description, Update_Date, Stretch_Flag) Values (" & N & ", 'P', 'Knee rehab', 'After surgery', #" & Dated & "#, True)")
        Dim E As New CExercises
        For Each I As Integer In Items
            ' An item of 0 adds topic 1 in place of an exercise, keeping the order the items were
            ' given in.
            If I = 0 Then E.AddTopic(1) Else E.AddExercise(I, "E")
        Next
        E.GetFromDB(False)
        For I As Short = 0 To E.Count - 1
            If Items(I) = 0 Then
                E.GetTopic(I).Seq = I
                E.GetTopic(I).SaveToProtocolDB(N)
            Else
                E.GetExercise(I).Seq = I
                E.GetExercise(I).ProtNum = N
                E.GetExercise(I).SaveToProtocolDB()
            End If
        Next
        ' Set after the loop because the Protocol rows exist only once the items are saved. Every
        ' row of protocol N gets the comment, as the asserted rows show.
        DC.Execute("Update Protocol Set Comment = 'Go slowly.' where Protocol_Counter = " & N)
    End Sub

    Private Shared Function Items(ByVal LB As ListBox) As String()
        Return LB.Items.Cast(Of Object)().Select(Function(O) O.ToString()).ToArray()
    End Function

    ''' <summary>Clicks a check box, a list row (double-click) or a button as the mouse does.</summary>
    Private Shared Sub Click(ByVal C As Control, Optional ByVal Event_ As String = "OnClick")
        ' Invokes the protected On... method by reflection, running the control's handlers without
        ' a mouse message. Event_ names the method: OnDoubleClick for list rows and trees.
        C.GetType().GetMethod(Event_, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {EventArgs.Empty})
    End Sub

    ''' <summary>A step on the next window of type T.</summary>
    Private Shared Function [On](Of T As Form)(ByVal A As Action(Of T)) As KeyValuePair(Of String, Action(Of Form))
        ' The key is the form's type name, which Through compares with the topmost window's; the
        ' lambda casts the Form it receives to T.
        Return New KeyValuePair(Of String, Action(Of Form))(GetType(T).Name, Sub(F) A(F))
    End Function

    ''' <summary>A step pressing the button of a message box or dialog (FmWMsg, print) by its text or name.</summary>
    Private Shared Function Press(ByVal Key As String, Optional ByVal Window As String = "MessageBoxForm") As KeyValuePair(Of String, Action(Of Form))
        ' Finds the first button anywhere in the window whose Name equals Key, or whose text
        ' equals it once "&" mnemonics are dropped, so "&Yes" answers to "Yes". The default window
        ' type is the message box.
        Return New KeyValuePair(Of String, Action(Of Form))(Window, Sub(F) All(F).OfType(Of Button)().First(Function(B) B.Name = Key Or B.Text.Replace("&", "") = Key).PerformClick())
    End Function

    ''' <summary>Opens F as the program does, modal.</summary>
    Private Shared Function Dialog(ByVal F As Form) As Action
        ' Deferred so that Through starts its timer first; ShowDialog then holds Action until the
        ' form closes, while the ticks work it.
        Return Sub() F.ShowDialog()
    End Function

    Private Shared Function All(ByVal P As Control) As IEnumerable(Of Control)
        ' Depth first: each control is followed by all its descendants.
        Return P.Controls.Cast(Of Control)().SelectMany(Function(C) {C}.Concat(All(C)))
    End Function

    ''' <summary>
    ''' Runs Action while a timer works each window it opens in turn, the topmost one once it is of
    ''' the next step's type and the windows shown are as they were a tick before (a window closing
    ''' hides before the code that opened it goes on). Returns the texts of the message boxes
    ''' answered. Windows left open when nothing happens for 10 s are closed and the test fails. The
    ''' windows worked are disposed at the end: left to the finalizer, Mono's Form lays out its
    ''' disposed owner and ends the process.
    ''' </summary>
    Private Shared Function Through(ByVal Action As Action, ByVal ParamArray Steps() As KeyValuePair(Of String, Action(Of Form))) As List(Of String)
        ' Said holds the texts of answered boxes in order. Errors collects failures so they
        ' surface in the assert after Action returns. Answered keeps boxes already handled. Seen
        ' gathers every new window for disposal.
        Dim Said As New List(Of String), Errors As New List(Of String), Answered As New HashSet(Of Form), Seen As New HashSet(Of Form)
        ' Windows already open, the main window among them, are never closed or disposed here.
        Dim Before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        ' N is the next step, Idle the count of quiet ticks since the last step, and Last the
        ' window signature of the previous tick.
        Dim N As Integer = 0, Idle As Integer = 0, Last As String = ""
        Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Try
                                   ' Visible windows in OpenForms order; the last is taken as the
                                   ' topmost below.
                                   Dim Shown As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Visible).ToArray()
                                   Seen.UnionWith(Shown.Where(Function(F) Not Before.Contains(F)))
                                   ' A step is taken only when two ticks in a row see the same
                                   ' windows and none of them is a box already answered, so a
                                   ' closing window still listed is not worked twice.
                                   Dim Now_ As String = String.Join(",", Shown.Select(Function(F) F.GetHashCode()))
                                   If Now_ <> Last Or Shown.Any(Function(F) Answered.Contains(F)) Then
                                       Last = Now_
                                       Exit Sub
                                   End If
                                   ' Idle counts stable ticks only; at 100 ms a tick, more than
                                   ' 100 of them is about 10 s with no step taken.
                                   Idle += 1
                                   If Idle > 100 Then
                                       Errors.Add("left waiting for " & If(N < Steps.Length, Steps(N).Key, "the end") & " among " & String.Join(",", Shown.Select(Function(F) F.GetType().Name)))
                                       ' Setting N to the end stops all further steps. The new
                                       ' windows are closed through BeginInvoke, so modal calls
                                       ' unwind and Action returns to the failing asserts.
                                       N = Steps.Length
                                       Idle = 0
                                       For Each F As Form In Shown.Where(Function(X) Not Before.Contains(X))
                                           F.BeginInvoke(New MethodInvoker(AddressOf F.Close))
                                       Next
                                   End If
                                   ' Once every step is taken, the ticks only watch for the idle
                                   ' limit, which closes any window left open.
                                   If N = Steps.Length Then Exit Sub
                                   Dim Top As Form = Shown.LastOrDefault()
                                   ' A topmost window of another type, such as a form still
                                   ' opening, just waits for a later tick.
                                   If Top Is Nothing OrElse Top.GetType().Name <> Steps(N).Key Then Exit Sub
                                   ' The box's text is read from its private field msgbox_text
                                   ' before the step clicks it, and the box is marked so it is not
                                   ' handled again.
                                   If Top.GetType().Name = "MessageBoxForm" Then
                                       Answered.Add(Top)
                                       Said.Add(Top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Top))
                                   End If
                                   ' The step is captured and N advanced before posting, so the
                                   ' next tick cannot start the same step again.
                                   Dim S As Action(Of Form) = Steps(N).Value
                                   N += 1
                                   Idle = 0
                                   ' Posted to the window's message loop rather than run in the
                                   ' tick, so a step that opens a modal dialog does not keep the
                                   ' tick waiting. Pump first lets the window finish showing.
                                   Top.BeginInvoke(New MethodInvoker(Sub()
                                                                         Try
                                                                             Pump()
                                                                             S(Top)
                                                                         Catch ex As Exception
                                                                             Errors.Add(ex.ToString())
                                                                         End Try
                                                                     End Sub))
                               Catch ex As Exception
                                   Errors.Add(ex.ToString())
                               End Try
                           End Sub
        T.Start()
        Try
            Action()
        Finally
            T.Dispose()
            For Each F As Form In Seen
                F.Dispose()
            Next
        End Try
        ' Every failure is reported together, then every step must have been taken, so a step
        ' never reached fails even without a timeout.
        Assert.True(Errors.Count = 0, String.Join(vbLf, Errors))
        Assert.Equal(Steps.Length, N)
        Return Said
    End Function

    <Fact>
    Public Sub NewTopicIsWrittenSavedAndFiledUnderItsCriteria()
        Dim Folder As String = Start()
        ' A new topic first shows an FmWMsg notice, answered with PBOk, then the criteria form,
        ' where CB10 is Orthopedics, and last the editor.
        Through(AddressOf FBase.ABNewPatEd.PerformClick,
                Press("PBOk", "FmWMsg"),
                [On](Of FmPECrit)(Sub(F)
                                      F.EnName.Text = "Knee care"
                                      CType(Find(F, "CB10"), CheckBox).Checked = True
                                      F.PBNext.PerformClick()
                                  End Sub),
                [On](Of FmPatEd)(Sub(F)
                                     F.TXMain.Text = "Ice the knee for 20 minutes."
                                     F.ABSave.PerformClick()
                                     F.ABExit.PerformClick()
                                 End Sub))
        ' Counter 1 in English (0), its file named PE00001, filed under Orthopedics only.
        Assert.Equal({"1|0|Knee care|PE00001|True|False"}, Rows("Select Text_Counter, Language_Code, Description, FileName, Orthopedics_Flag, Pathology_Flag from Standard_Text"))
        Assert.Contains("Ice the knee for 20 minutes.", File.ReadAllText(Folder & "PE00001.TX"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub EdTopicsTabShowsATopicAndPicksItIntoTheProgram()
        Start()
        KneeCare()
        FBase.CTabs.SetTab("Ed. Topics")
        Pump()
        Dim TP As TabPage = FBase.TBMain.SelectedTab
        ' Ticking Orthopedics alone is expected to list Knee care, with no search click.
        Click(Find(TP, "CB10"))
        Dim LB As ListBox = TP.Controls.OfType(Of ListBox)().Single()
        Assert.Equal({"Knee care"}, Items(LB))
        LB.SelectedIndex = 0
        Dim Text As String = Nothing
        Dim View As Button = Find(TP, "PBView")
        ' View opens the editor on the selected topic; its text is taken and the window closed so
        ' the click returns.
        Through(AddressOf View.PerformClick,
                [On](Of FmPatEd)(Sub(F)
                                     Text = F.TXMain.Text
                                     F.Close()
                                 End Sub))
        ' Trimmed so that only the words of the RTF written by KneeCare are compared.
        Assert.Equal("Ice the knee.", Text.Trim())
        LB.SelectedIndex = 0
        ' Double-clicking the row is expected to put topic 1 into the program's own selection,
        ' marked as a topic at index 0.
        Click(LB, "OnDoubleClick")
        Assert.Equal({"Knee care"}, Items(FBase.LBSelect))
        Assert.True(FBase.Exercises.IsTopic(0))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub TopicCriteriaAreChangedFromTheEditor()
        Start()
        KneeCare()
        Dim Shown As String = Nothing
        ' With ViewStand 1 the editor is expected to be on topic 1, whose criteria form must show
        ' the saved name with Orthopedics ticked before CB11, the Pathology box, replaces it.
        Through(Dialog(New FmPatEd With {.ViewStand = 1}),
                [On](Of FmPatEd)(Sub(F) F.ABCriteria.PerformClick()),
                [On](Of FmPECrit)(Sub(F)
                                      Shown = F.EnName.Text & " " & CType(Find(F, "CB10"), CheckBox).Checked
                                      F.EnName.Text = "Knee care after surgery"
                                      CType(Find(F, "CB10"), CheckBox).Checked = False
                                      CType(Find(F, "CB11"), CheckBox).Checked = True
                                      F.PBSave.PerformClick()
                                      F.PBOk.PerformClick()
                                  End Sub),
                [On](Of FmPatEd)(Sub(F) F.ABExit.PerformClick()))
        Assert.Equal("Knee care True", Shown)
        ' One row only: the rename and the moved flag update topic 1 in place.
        Assert.Equal({"Knee care after surgery|False|True"}, Rows("Select Description, Orthopedics_Flag, Pathology_Flag from Standard_Text"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub TopicTranslatedIntoSpanishPrintsInSpanish()
        Dim Folder As String = Start()
        KneeCare()
        Dim Printed As String = Nothing
        ' The second language item has no text for this topic, so the editor asks to add it; Yes
        ' lets the edit be saved as its own file.
        Dim Said As List(Of String) = Through(Dialog(New FmPatEd With {.ViewStand = 1}),
                [On](Of FmPatEd)(Sub(F) F.ABLanguage.MenuItems(1).PerformClick()),
                Press("Yes"),
                [On](Of FmPatEd)(Sub(F)
                                     F.TXMain.Text = "Ponga hielo en la rodilla."
                                     F.ABSave.PerformClick()
                                     ' Printing shows the print dialog, which the last step
                                     ' accepts with OK.
                                     F.ABPrint.PerformClick()
                                     Printed = F.TXMain.Text
                                 End Sub),
                Press("OK", "DialogForm"))
        Assert.Equal({"This Education Topic does not exist for this language. Would you like to add it?"}, Said)
        ' The expected names differ only in the digit after PE: PE00001 for the English text and
        ' PE10001 for the new one, which leaves the English file as it was.
        Assert.Contains("Ponga hielo en la rodilla.", File.ReadAllText(Folder & "PE10001.tx"))
        Assert.Contains("Ice the knee.", File.ReadAllText(Folder & "PE00001.tx"))
        ' Printing loads the topic in the language chosen into the editor.
        Assert.Equal("Ponga hielo en la rodilla.", Printed.Trim())
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub DecliningANewLanguageKeepsSavingTheTopicInItsOwn()
        Dim Folder As String = Start()
        KneeCare()
        Through(Dialog(New FmPatEd With {.ViewStand = 1}),
                [On](Of FmPatEd)(Sub(F) F.ABLanguage.MenuItems(1).PerformClick()),
                Press("No"),
                [On](Of FmPatEd)(Sub(F)
                                     ' After No the editor stays on English, so the save
                                     ' overwrites PE00001 and no second file appears.
                                     F.TXMain.Text = "Ice the knee, then rest it."
                                     F.ABSave.PerformClick()
                                     F.ABExit.PerformClick()
                                 End Sub))
        Assert.Contains("Ice the knee, then rest it.", File.ReadAllText(Folder & "PE00001.tx"))
        Assert.False(File.Exists(Folder & "PE10001.tx"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub PrintingATopicOffersToSaveItsEditsFirst()
        Dim Folder As String = Start()
        KneeCare()
        Dim Said As List(Of String) = Through(Dialog(New FmPatEd With {.ViewStand = 1}),
                [On](Of FmPatEd)(Sub(F)
                                     ' The text is changed but not saved before printing, which
                                     ' must ask first; Yes saves it into PE00001 before the print
                                     ' dialog opens.
                                     F.TXMain.Text = "Ice the knee twice a day."
                                     F.ABPrint.PerformClick()
                                 End Sub),
                Press("Yes"),
                Press("OK", "DialogForm"))
        Assert.Equal({"The text has been changed. Do you wish to save the changes?"}, Said)
        Assert.Contains("Ice the knee twice a day.", File.ReadAllText(Folder & "PE00001.tx"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolMadeFromTheSelectionIsSaved()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Exercise(2, "Wall Push", "Resisted_Flag")
        KneeCare()
        ' Two exercises and topic 1 go into the program's selection; PBEdit is expected to open a
        ' new protocol holding them in that order.
        FBase.Exercises.AddExercise(1, "E")
        FBase.Exercises.AddExercise(2, "E")
        FBase.Exercises.AddTopic(1)
        Dim Shown As String() = Nothing
        Through(AddressOf FBase.PBEdit.PerformClick,
                [On](Of FmProt1)(Sub(F)
                                     Shown = Items(F.LBExercise)
                                     F.EnShort.Text = "Knee rehab"
                                     F.EnDescription.Text = "After surgery"
                                     F.EnComment.Text = "Go slowly."
                                     ' Stretch is the body area; without one the save is refused,
                                     ' as the rules test below shows.
                                     Click(Find(F, "CBStretch"))
                                     F.PBSave.PerformClick()
                                     F.PBOk.PerformClick()
                                 End Sub))
        Assert.Equal({"Neck Stretch", "Wall Push", "Knee care"}, Shown)
        Assert.Equal({"1|Knee rehab|After surgery|True|False"}, Rows("Select Exercise_Counter, Exercise_Short_Description, Exercise_Description, Stretch_Flag, Resisted_Flag from Exercise where Exercise_Code = 'P'"))
        ' Items keep their selection order as Exercise_Seq. The topic is stored with code P and
        ' Standard_Flag True, and every row carries the comment.
        Assert.Equal({"1|E|0|False|Go slowly.", "2|E|1|False|Go slowly.", "1|P|2|True|Go slowly."}, Rows("Select Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag, Comment from Protocol where Protocol_Counter = 1 order by Exercise_Seq"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolExercisesAreAddedAndReorderedFromItsOwnTabs()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Exercise(3, "Wall Push", "Resisted_Flag")
        KneeCare()
        ' Protocol 1 holds Neck Stretch only.
        Protocol(1, "1/2/2020", 1)
        Dim Edited As String() = Nothing
        Through(Dialog(New FmProt1 With {.ProtNum = 1}),
                [On](Of FmProt1)(Sub(F) F.PBExer.PerformClick()),
                [On](Of FmProt2)(Sub(F)
                                     Dim TP As TabPage = F.TB.SelectedTab
                                     ' The search on the editor's tab 12 finds Wall Push by its
                                     ' Resisted flag. Double-clicking adds it after Neck Stretch,
                                     ' and PBUp on index 1 moves it first.
                                     Click(Find(TP, "CBResisted"))
                                     CType(Find(TP, "PBSearch12"), Button).PerformClick()
                                     Click(Find(TP, "LBSearch12"), "OnDoubleClick")
                                     F.LBSelect.SelectedIndex = 1
                                     F.PBUp.PerformClick()
                                     ' The topic from the editor's own Ed. Topics tab.
                                     F.TB.SelectedTab = F.TB.TabPages.Cast(Of TabPage)().First(Function(P) P.Text.Trim() = "Ed. Topics")
                                     PickTopic(F.TB.SelectedTab)
                                     Edited = Items(F.LBSelect)
                                     F.PBOk.PerformClick()
                                 End Sub),
                [On](Of FmProt1)(Sub(F)
                                     ' FmProt1 must show the list edited in FmProt2 once that
                                     ' closes with OK.
                                     Assert.Equal(Edited, Items(F.LBExercise))
                                     F.PBSave.PerformClick()
                                     F.PBOk.PerformClick()
                                 End Sub))
        Assert.Equal({"Wall Push", "Neck Stretch", "Knee care"}, Edited)
        ' The saved sequence follows the edited order, with the topic last.
        Assert.Equal({"3|E|0", "1|E|1", "1|P|2"}, Rows("Select Exercise_Counter, Exercise_Code, Exercise_Seq from Protocol order by Exercise_Seq"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolPrintsAsAProgramWithItsCommentAndTopic()
        Dim Folder As String = Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Exercise(2, "Wall Push", "Resisted_Flag")
        KneeCare()
        Protocol(1, "1/2/2020", 1, 2, 0)
        ' PDFs are written to the test folder, their names ending in the client's name; the
        ' topic's print adds Topic to that name.
        SetReg("SavePDFDirectory", Folder)
        Through(Dialog(New FmProt1 With {.ProtNum = 1}),
                [On](Of FmProt1)(Sub(F) F.PBPrint.PerformClick()),
                [On](Of FmPrint)(Sub(F)
                                     F.CmClient.Text = "Pat Doe"
                                     F.CmPractitioner.Text = "Therapist"
                                     F.PBPrint.PerformClick()
                                 End Sub))
        ' The program's pages, then the topic's: a picture of its page, so the last page has no text.
        Dim Printed As String() = ReportTests.PdfText(Directory.GetFiles(Folder, "*Pat Doe.pdf").Single()).Split(ChrW(12))
        ' The first page must name the client, both exercises and the comment, with Neck Stretch
        ' before Wall Push as sequenced.
        For Each Part As String In {"Pat Doe", "Neck Stretch", "Wall Push", "Go slowly."}
            Assert.Contains(Part, Printed(0))
        Next
        Assert.Equal("", Printed(Printed.Length - 2).Trim())
        Assert.Single(Directory.GetFiles(Folder, "*Pat DoeTopic.pdf"))
        Assert.True(Printed(0).IndexOf("Neck Stretch") < Printed(0).IndexOf("Wall Push"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolsTabLoadsAProtocolIntoTheProgram()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Exercise(2, "Wall Push", "Resisted_Flag")
        KneeCare()
        ' Saved in the order Wall Push (2), Neck Stretch (1), topic, which is the order the
        ' program must load them in.
        Protocol(1, "1/2/2020", 2, 1, 0)
        FBase.CTabs.SetTab("Protocols")
        Pump()
        Dim TP As TabPage = FBase.TBMain.SelectedTab
        ' The protocol's Exercise row has Stretch_Flag, so ticking Stretch and searching lists it
        ' as short description - description.
        Click(Find(TP, "CBStretch"))
        TP.Controls.OfType(Of Button)().First(Function(B) B.Name.StartsWith("PBSearch")).PerformClick()
        Dim Tree As TreeView = TP.Controls.OfType(Of TreeView)().Single()
        Assert.Equal("Knee rehab - After surgery", Tree.Nodes.Cast(Of TreeNode)().Single().Text)
        Tree.SelectedNode = Tree.Nodes(0)
        ' Double-clicking the node is expected to replace the program's selection with the
        ' protocol's items and comment.
        Click(Tree, "OnDoubleClick")
        Assert.Equal({"Wall Push", "Neck Stretch", "Knee care"}, Items(FBase.LBSelect))
        Assert.Equal("Go slowly.", FBase.Exercises.Comment)
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolIsDeletedWithItsItems()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Protocol(1, "1/2/2020", 1)
        ' Protocol 2 has the same item and must survive the deletion of protocol 1.
        Protocol(2, "1/2/2020", 1)
        Dim Said As List(Of String) = Through(Dialog(New FmProt1 With {.ProtNum = 1}),
                [On](Of FmProt1)(Sub(F) F.PBDiskDelete.PerformClick()),
                Press("Yes"))
        Assert.Equal({"Are you sure you want to delete this protocol?"}, Said)
        ' Both the protocol's Exercise row and its Protocol rows go.
        Assert.Equal({"2"}, Rows("Select Exercise_Counter from Exercise where Exercise_Code = 'P'"))
        Assert.Equal({"2"}, Rows("Select Protocol_Counter from Protocol"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub RestoreProtocolBringsBackTheShippedOriginal()
        Dim Folder As String = Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Exercise(2, "Wall Push", "Resisted_Flag")
        ' Four protocols dated 1/1/1900 are copied into the backup folder while the database is
        ' closed, forming the shipped original the restore compares with.
        Protocol(1, "1/1/1900", 1, 2)
        Protocol(2, "1/1/1900", 2)
        Protocol(3, "1/1/1900", 1)
        Protocol(4, "1/1/1900", 2)
        DB.Close()
        File.Copy(Folder & "velviza4.mdb", Folder & "backup/velviza4.mdb")
        DB.Open()
        ' The user changed protocol 1 and deleted 3 and 4; protocol 2 is as shipped.
        DC.Execute("Update Exercise Set Exercise_Description = 'Mine', Update_Date = #1/2/2020# where Exercise_Counter = 1 and Exercise_Code = 'P'")
        DC.Execute("Delete from Protocol where Protocol_Counter = 1 and Exercise_Seq = 1")
        DC.Execute("Delete from Exercise where Exercise_Counter > 2 and Exercise_Code = 'P'")
        DC.Execute("Delete from Protocol where Protocol_Counter > 2")
        Dim Listed As String() = Nothing
        Dim Said As List(Of String) = Through(AddressOf FBase.ABRestoreProt.PerformClick,
                [On](Of FmEPRestore)(Sub(F)
                                         ' Each list row is cut at its first double space, leaving
                                         ' "short - description".
                                         Listed = Items(F.LBList).Select(Function(S) S.Substring(0, S.IndexOf("  "))).ToArray()
                                         ' The first Restore has nothing selected and must be
                                         ' refused; the second selects every row and is confirmed
                                         ' with Yes.
                                         F.PBRestore.PerformClick()
                                     End Sub),
                Press("OK"),
                [On](Of FmEPRestore)(Sub(F)
                                         For I As Integer = 0 To F.LBList.Items.Count - 1
                                             F.LBList.SetSelected(I, True)
                                         Next
                                         F.PBRestore.PerformClick()
                                     End Sub),
                Press("Yes"),
                Press("OK"))
        ' Protocol 1 is listed with the user's description, and 3 and 4 with the original one; the
        ' untouched protocol 2 is not expected in the list.
        Assert.Equal({"Knee rehab - Mine", "Knee rehab - After surgery", "Knee rehab - After surgery"}, Listed)
        Assert.Equal({"You must select at least one protocol in order to restore.", "All selected information will be overwritten with the orginal information.  Are you sure you wish to continue?", "Successfully restored data."}, Said)
        ' Afterwards all four protocols match the backup: protocol 1 has its description and
        ' second item back, and 3 and 4 are recreated.
        Assert.Equal({"1|After surgery", "2|After surgery", "3|After surgery", "4|After surgery"}, Rows("Select Exercise_Counter, Exercise_Description from Exercise where Exercise_Code = 'P' order by 1"))
        Assert.Equal({"1|1|0", "1|2|1", "2|2|0", "3|1|0", "4|2|0"}, Rows("Select Protocol_Counter, Exercise_Counter, Exercise_Seq from Protocol order by 1, 3"))
        FBase.Dispose()
    End Sub

    ' ---- The rules these jobs rest on ----

    <Fact>
    Public Sub TopicNeedsANameACriterionAndTextOrIsNotFiled()
        Dim Folder As String = Start()
        ' ViewStand -1 starts a new topic. Each refusal box is answered OK and the next field
        ' filled, then the editor refuses an empty save and a second language before the first
        ' save.
        Dim Said As List(Of String) = Through(Dialog(New FmPECrit With {.ViewStand = -1}),
                [On](Of FmPECrit)(Sub(F) F.PBNext.PerformClick()),
                Press("OK"),
                [On](Of FmPECrit)(Sub(F)
                                      F.EnName.Text = "Knee care"
                                      F.PBNext.PerformClick()
                                  End Sub),
                Press("OK"),
                [On](Of FmPECrit)(Sub(F)
                                      CType(Find(F, "CB10"), CheckBox).Checked = True
                                      F.PBNext.PerformClick()
                                  End Sub),
                [On](Of FmPatEd)(Sub(F) F.ABSave.PerformClick()),
                Press("OK"),
                [On](Of FmPatEd)(Sub(F) F.ABLanguage.MenuItems(1).PerformClick()),
                Press("OK"),
                [On](Of FmPatEd)(Sub(F) F.ABExit.PerformClick()),
                [On](Of FmPECrit)(Sub(F) F.PBCancel.PerformClick()))
        Assert.Equal({"An Education Topic Name must be entered.", "At least one criteria must be selected for all education topics.", "You must enter text in order to save.", "Education Topics in languages other than English may only be entered by editing the topic after it has been saved."}, Said)
        ' Leaving by exit and cancel writes nothing: no Standard_Text row and no PE file.
        Assert.Empty(Rows("Select * from Standard_Text"))
        Assert.Empty(Directory.GetFiles(Folder, "PE*"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolNeedsANameABodyAreaAndTopicsLast()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        KneeCare()
        Dim P As New FmProt1
        ' A new protocol seeded with one exercise and topic 1, never saved.
        P.Exercises = New CExercises
        P.Exercises.AddExercise(1, "E")
        P.Exercises.AddTopic(1)
        ' The refusals come in order: editing items without a name, saving without a body area,
        ' moving the topic up, moving the exercise below it, and deleting an unsaved protocol.
        Dim Said As List(Of String) = Through(Dialog(P),
                [On](Of FmProt1)(Sub(F) F.PBExer.PerformClick()),
                Press("OK"),
                [On](Of FmProt1)(Sub(F)
                                     F.EnShort.Text = "Knee rehab"
                                     F.EnDescription.Text = "After surgery"
                                     F.PBSave.PerformClick()
                                 End Sub),
                Press("OK"),
                [On](Of FmProt1)(Sub(F)
                                     F.LBExercise.SelectedIndex = 1
                                     F.PBUp.PerformClick()
                                 End Sub),
                Press("OK"),
                [On](Of FmProt1)(Sub(F)
                                     F.LBExercise.SelectedIndex = 0
                                     F.PBDown.PerformClick()
                                 End Sub),
                Press("OK"),
                [On](Of FmProt1)(Sub(F) F.PBDiskDelete.PerformClick()),
                Press("OK"),
                [On](Of FmProt1)(Sub(F) F.PBCancel.PerformClick()))
        Assert.Equal({"You must enter a protocol description and name in order to add/modify exercises in the protocol.",
                      "You must select a body area for protocol search criteria.",
                      "Education Topics may not be moved.",
                      "Exercises may not be moved below Education Topics.",
                      "You can not delete an unsaved protocol."}, Said)
        Assert.Empty(Rows("Select * from Protocol"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub ProtocolEmptiedAndKeptIsOfferedForDeletion()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Protocol(1, "1/2/2020", 1)
        Dim Said As List(Of String) = Through(Dialog(New FmProt1 With {.ProtNum = 1}),
                [On](Of FmProt1)(Sub(F)
                                     ' Removing the only item and pressing OK asks to save, then,
                                     ' with the protocol empty, offers to delete it; Yes to both
                                     ' removes every row.
                                     F.LBExercise.SelectedIndex = 0
                                     F.PBDelete.PerformClick()
                                     F.PBOk.PerformClick()
                                 End Sub),
                Press("Yes"),
                Press("Yes"))
        Assert.Equal({"This protocol has changed to you wish to save the changes?", "All exercise have been removed from this protocol. Do you wish to delete it?"}, Said)
        Assert.Empty(Rows("Select * from Exercise where Exercise_Code = 'P'"))
        Assert.Empty(Rows("Select * from Protocol"))
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub BranchOfficeKeepsOriginalProtocolsAsTheyAre()
        Start()
        ' Office EAST under the Matrix setting, while the row written by Protocol carries
        ' Office_Code MASTER.
        SetReg("Matrix", "True")
        SetReg("Office", "EAST")
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        Protocol(1, "1/2/2020", 1)
        ' Delete and Save are refused for this protocol, but printing still opens the print
        ' dialog, which is cancelled.
        Dim Said As List(Of String) = Through(Dialog(New FmProt1 With {.ProtNum = 1}),
                [On](Of FmProt1)(Sub(F) F.PBDiskDelete.PerformClick()),
                Press("OK"),
                [On](Of FmProt1)(Sub(F) F.PBSave.PerformClick()),
                Press("OK"),
                [On](Of FmProt1)(Sub(F) F.PBPrint.PerformClick()),
                [On](Of FmPrint)(Sub(F) F.PBCancel.PerformClick()),
                [On](Of FmProt1)(Sub(F) F.PBCancel.PerformClick()))
        Assert.Equal({"Original protocols may not be deleted.", "Original protocols may not be changed. Create a new protocol to achieve the desired result."}, Said)
        ' The row keeps MASTER, and the protocol keeps its single item.
        Assert.Equal({"1|MASTER"}, Rows("Select Exercise_Counter, Office_Code from Exercise where Exercise_Code = 'P'"))
        Assert.Equal(1, Rows("Select * from Protocol").Length)
        FBase.Dispose()
    End Sub

    <Fact>
    Public Sub DeletedTopicLeavesItsProtocolsAndEmptiedOnesGo()
        Start()
        Exercise(1, "Neck Stretch", "Stretch_Flag")
        KneeCare()
        ' Protocol 5 holds only the topic; protocol 6 holds an exercise and the topic.
        Protocol(5, "1/2/2020", 0)
        Protocol(6, "1/2/2020", 1, 0)
        FBase.CTabs.SetTab("Ed. Topics")
        Pump()
        Dim TP As TabPage = FBase.TBMain.SelectedTab
        Click(Find(TP, "CB10"))
        Dim LB As ListBox = TP.Controls.OfType(Of ListBox)().Single()
        LB.SelectedIndex = 0
        ' The topic is also double-clicked into the program, so deleting it must empty LBSelect
        ' too.
        Click(LB, "OnDoubleClick")
        Dim Delete As Button = Find(TP, "PBDelete")
        ' Two confirmations; the second counts the protocols that hold the topic.
        Dim Said As List(Of String) = Through(AddressOf Delete.PerformClick, Press("Yes"), Press("Yes"))
        Assert.Equal("This Education Topic exists in 2 protocol(s).  Do you still wish to delete it?", Said(1))
        Assert.Empty(Items(LB))
        Assert.Empty(Items(FBase.LBSelect))
        Assert.Empty(Rows("Select * from Standard_Text"))
        ' Protocol 5, left empty, goes with its rows; protocol 6 keeps only its exercise.
        Assert.Equal({"6"}, Rows("Select Exercise_Counter from Exercise where Exercise_Code = 'P'"))
        Assert.Equal({"6|1|E"}, Rows("Select Protocol_Counter, Exercise_Counter, Exercise_Code from Protocol"))
        FBase.Dispose()
    End Sub

End Class
