Imports System.Reflection

' The exercise screens' jobs as a user does them: add, view, edit, copy, delete, criteria, picture,
' translate, restore, defaults, the video list and the use asked for before printing.
Public Class ExerciseJobsTests

    ''' <summary>
    ''' Field initializers run before New, so Fresh() has returned the folder before the constructor
    ''' writes Blank.cmp into it. xUnit builds a new instance for each test, so every test gets its
    ''' own database and files.
    ''' </summary>
    Private ReadOnly Folder As String = Fresh()
    ''' <summary>The texts of the message boxes answered by Answering, in order.</summary>
    Private ReadOnly Shown As New List(Of String)

    Public Sub New()
        ' An empty rectangle leaves Blank.cmp all white. FBase is a new FmBase for each test, and
        ' the tests call its button handlers directly.
        Picture("Blank.cmp", Rectangle.Empty)
        PopulateGlobalLists()
        FBase = New FmBase
    End Sub

    ''' <summary>A 330 x 330 picture file, white with a black rectangle.</summary>
    Private Sub Picture(ByVal Name As String, ByVal Black As Rectangle)
        ' Using disposes both the Graphics and the Bitmap. Save writes PNG whatever the file
        ' extension is, so the .cmp name says nothing about the format.
        Using B As New Bitmap(330, 330), G As Graphics = Graphics.FromImage(B)
            G.Clear(Color.White)
            G.FillRectangle(Brushes.Black, Black)
            B.Save(Folder & Name, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Returns only the red channel of one pixel. On these black-and-white pictures, 0 means black
    ''' and 255 means white.
    ''' </summary>
    Private Function Brightness(ByVal Name As String, ByVal X As Integer, ByVal Y As Integer) As Integer
        ' Disposing the bitmap releases the file, so a later test step can read it or write it
        ' again.
        Using B As New Bitmap(Folder & Name)
            Return B.GetPixel(X, Y).R
        End Using
    End Function

    ''' <summary>A Stretch exercise as the library ships it (unchanged since 1/1/1900), with its text and square picture.</summary>
    Private Sub Library(ByVal Counter As Integer, ByVal Name As String)
        ' For example, Counter 5 gives "EX0005AS". That name is stored as both Picture and
        ' OldPicture, and its file is black in the top-left 30 x 30 corner, which
        ' PictureDrawnOnAndBandDeletedIsSaved checks at (10,10).
        Dim Pic As String = "EX" & Counter.ToString("0000") & "AS"
        ' Name is placed between single quotes in the SQL, so names passed here must not contain a
        ' quote.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, CommonName, Office_Code, Stretch_Flag, Update_Date) Values (" & Counter & ", 'E', '" & Name & "', '" & Name & "', 'MASTER', True, #1/1/1900#)")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Update_Date) Values (" & Counter & ", 'E', 0, 'Hold the stretch.', 1, 10, 3, 1, #1/1/1900#)")
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, OldPicture, Alignment) Values (" & Counter & ", 'E', 0, '" & Pic & "', '" & Pic & "', 'S')")
        Picture(Pic & ".cmp", New Rectangle(0, 0, 30, 30))
    End Sub

    ''' <summary>FmView as a search tab's View button opens it.</summary>
    Private Function View(ByVal Counter As Integer) As FmView
        ' Assigning to the function name sets the return value. The exercise is read from the
        ' database before the caller shows the form.
        View = New FmView
        View.Exercise = New CExercise(Counter, "E", False)
        View.Exercise.GetFromDB(True)
        View.ForceSaveFlag = True
    End Function

    Private Function Value(ByVal Sql As String) As Object
        Dim R As New CADORecordset
        R.Open(Sql, DB)
        ' Returns Nothing when no row matches, which the Assert.Null checks rely on. Otherwise it
        ' returns the first column of the first row.
        Return If(R.EOF, Nothing, R.Fields(0).Value)
    End Function

    ''' <summary>
    ''' Runs Action and answers, one after the other, the windows it opens modally: a message box
    ''' with the button captioned by the step (its text goes to Shown), an input box with the
    ''' step's text, a screen by calling the step with it. A window with no step left is closed.
    ''' A window shown again is answered again.
    ''' </summary>
    Private Sub Answering(ByVal Action As Action, ByVal ParamArray Steps() As Object)
        ' Steps are used strictly in order, one for each modal window as it appears, whatever the
        ' window's type.
        Dim Queue As New Queue(Of Object)(Steps)
        ' Done holds windows already given a step, so a window that is still open is not given a
        ' second step on a later tick.
        Dim Done As New HashSet(Of Form)
        ' A Windows Forms timer ticks on the UI thread, so it runs inside the modal message loops
        ' that Action enters through ShowDialog or a message box.
        Dim T As New System.Windows.Forms.Timer
        T.Interval = 50
        AddHandler T.Tick, Sub()
                               Dim Top As Form = Nothing
                               ' Dropping windows once they are hidden lets a form that is shown
                               ' again with ShowDialog take the next step.
                               Done.RemoveWhere(Function(F) Not F.Visible)
                               For Each F As Form In Application.OpenForms
                                   ' The last visible modal form in OpenForms that has not been
                                   ' answered is treated as the top one.
                                   If F.Modal And F.Visible And Not Done.Contains(F) Then Top = F
                               Next
                               If Top Is Nothing Then Exit Sub
                               Done.Add(Top)
                               ' An empty queue gives Nothing, and Answer then closes the window.
                               Dim S As Object = If(Queue.Count = 0, Nothing, Queue.Dequeue())
                               ' BeginInvoke lets the tick return first. The step then runs from
                               ' the message loop and can open further windows, which later ticks
                               ' answer.
                               Top.BeginInvoke(New Action(Sub() Answer(Top, S)))
                           End Sub
        T.Start()
        Try
            Action()
        Finally
            ' Disposing in Finally stops the timer even when Action throws, so it cannot answer
            ' windows opened afterwards.
            T.Dispose()
        End Try
        ' A step's exception is caught in Answer inside the message loop. Throwing it here makes a
        ' failed assertion inside a step fail the test.
        If Failed IsNot Nothing Then Throw Failed
    End Sub

    ''' <summary>A step that failed: its window is closed, and Answering throws this once the action returns.</summary>
    Private Failed As Exception

    Private Sub Answer(ByVal F As Form, ByVal S As Object)
        ' Message boxes are recognised by the form type name MessageBoxForm, and their text is
        ' read from the private msgbox_text field.
        Dim Box As Boolean = F.GetType().Name = "MessageBoxForm"
        If Box Then Shown.Add(F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F))
        Try
            If TypeOf S Is [Delegate] Then
                ' DynamicInvoke throws when the form's type does not match the step's parameter
                ' type. That exception becomes Failed, so a step given to the wrong window fails
                ' the test instead of being skipped.
                CType(S, [Delegate]).DynamicInvoke(F)
            ElseIf Box And S IsNot Nothing Then
                ' Ampersands are removed because they mark access keys, so "Yes" matches "&Yes".
                ' First throws when no button carries the caption.
                F.Controls.OfType(Of Button)().First(Function(B) B.Text.Replace("&", "") = S).PerformClick()
            ElseIf S IsNot Nothing Then
                ' Any other window given a string step is treated as an input box: its first text
                ' box takes the text, then its accept button is clicked.
                F.Controls.OfType(Of TextBox)().First().Text = S
                F.AcceptButton.PerformClick()
            End If
        Catch Ex As Exception
            ' DynamicInvoke wraps a step's exception in a TargetInvocationException, so the inner
            ' exception is kept when there is one.
            Failed = If(Ex.InnerException, Ex)
        End Try
        ' Closing the window when there is no step or when a step failed keeps Action from waiting
        ' forever. A window the step already closed is left alone.
        If F.Visible And (S Is Nothing Or Failed IsNot Nothing) Then F.Close()
    End Sub

    ''' <summary>The check box captioned Text among a form's criteria.</summary>
    Private Function Check(ByVal P As Control, ByVal Text As String) As CheckBox
        ' Searches nested containers depth-first and returns the first match in control order.
        For Each C As Control In P.Controls
            If TypeOf C Is CheckBox AndAlso C.Text = Text Then Return C
            Dim Found As CheckBox = Check(C, Text)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>Picks a tool on FmAddPic's toolbar and drags the mouse over the picture from A to B.</summary>
    Private Sub Drag(ByVal F As FmAddPic, ByVal Tool As ToolBarButton, ByVal A As Point, ByVal B As Point)
        ' Pushed is set before the handler runs so the form sees the tool as chosen, as a real
        ' click would leave it.
        Tool.Pushed = True
        ' The toolbar click handler is private, so it is invoked by reflection with the arguments
        ' a click event would pass.
        GetType(FmAddPic).GetMethod("TBTools_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F.TBTools, New ToolBarButtonClickEventArgs(Tool)})
        ' Control's protected OnMouse methods raise the mouse events on the picture control.
        ' Coordinates are in that control's own pixels.
        Dim Mouse As Action(Of String, Point) = Sub(Name, P) GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.ExPicture, {New MouseEventArgs(MouseButtons.Left, 1, P.X, P.Y, 0)})
        Mouse("OnMouseDown", A)
        ' A move to the midpoint comes before the end point. For example, a drag from (10,100) to
        ' (300,100) moves to (155,100) and then to (300,100).
        Mouse("OnMouseMove", New Point((A.X + B.X) \ 2, (A.Y + B.Y) \ 2))
        Mouse("OnMouseMove", B)
        Mouse("OnMouseUp", B)
    End Sub

    <Fact>
    Public Sub AddNewExerciseWithTextCriteriaAndPicture()
        ' The steps follow the add flow: a message form is confirmed, then the text screen, the
        ' criteria screen and the picture screen are filled in.
        Answering(Sub() FBase.ABAddExercise_Click(Nothing, Nothing),
                  Sub(F As FmWMsg) F.PBOk.PerformClick(),
                  Sub(F As FmView)
                      F.EnText.Text = "Lie on your back and lift one leg."
                      F.EnSets.Text = "2"
                      F.EnRepetitions.Text = "10"
                      F.CmRepetitions.Text = "repetitions"
                      F.CmTimes.Text = "once a day"
                      F.PBNext.PerformClick()
                  End Sub,
                  Sub(F As FmCriteria)
                      F.EnName.Text = "Straight leg raise"
                      F.EnCommon.Text = "Leg lift"
                      Check(F, "Stretch").Checked = True
                      F.PBNext.PerformClick()
                  End Sub,
                  Sub(F As FmAddPic)
                      ' Draws a horizontal line at y 100 from x 10 to x 300. Brightness later
                      ' finds black at (165,100) on the line and white at (165,150) off it.
                      Drag(F, F.PBLine, New Point(10, 100), New Point(300, 100))
                      F.PBOk.PerformClick()
                  End Sub)

        ' An added exercise is stored as counter 1 with code 'U', not the library code 'E', and
        ' its picture takes the matching name "US0001AS".
        Assert.Equal("Straight leg raise", Value("Select Exercise_Description from Exercise where Exercise_Counter = 1 and Exercise_Code = 'U' and Stretch_Flag = True and CommonName = 'Leg lift'"))
        Assert.Equal("Lie on your back and lift one leg.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 1 and Exercise_Code = 'U' and Sets = 2 and Repetitions = 10"))
        Assert.Equal("US0001AS", Value("Select Picture from Picture where Exercise_Counter = 1 and Exercise_Code = 'U'"))
        Assert.Equal(0, Brightness("US0001AS.cmp", 165, 100))
        Assert.Equal(255, Brightness("US0001AS.cmp", 165, 150))
    End Sub

    <Fact>
    Public Sub ViewAndSaveExerciseToDisk()
        Library(5, "Hamstring stretch")
        Dim V As FmView = View(5)
        Answering(Sub() V.ShowDialog(),
                  Sub(F As FmView)
                      ' The caption and the "#5" label show that View loaded library exercise 5.
                      Assert.Equal("View/Edit Exercise - Hamstring stretch", F.Text)
                      Assert.Equal("Hold the stretch.", F.EnText.Text)
                      Assert.Equal("#5", F.LExerciseNumber.Text)
                      F.EnSets.Text = "3"
                      F.EnText.Text = "Hold the stretch, breathe out."
                      ' Save asks whether to overwrite the copy on disk. The "Yes" step answers
                      ' it, and Shown proves it was the only message box.
                      F.PBSave.PerformClick()
                      F.PBOk.PerformClick()
                  End Sub, "Yes")
        Assert.Equal({"Are you sure you want to overwrite the parameters for the exercise on the disk?"}, Shown)
        ' Matching on Sets = 3 ties the saved text to the same save as the edited sets.
        Assert.Equal("Hold the stretch, breathe out.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 5 and Sets = 3"))
    End Sub

    <Fact>
    Public Sub CopyExerciseUnderNewName()
        Library(5, "Hamstring stretch")
        Dim V As FmView = View(5)
        Answering(Sub() V.ShowDialog(),
                  Sub(F As FmView)
                      ' PerformClick returns only after the modal name screen and its message box
                      ' have been answered by the later steps, so the caption already shows the
                      ' name given there.
                      F.PBCopy.PerformClick()
                      Assert.Equal("View Exercise - Seated hamstring stretch", F.Text)
                      F.PBOk.PerformClick()
                  End Sub,
                  Sub(F As FmNewExercise)
                      ' Reusing the source name is refused with a message, which "OK" answers. The
                      ' name screen then takes the next step, with a different name.
                      F.EnName.Text = "Hamstring stretch"
                      F.EnCommon.Text = "Back of thigh"
                      F.PBOK.PerformClick()
                  End Sub, "OK",
                  Sub(F As FmNewExercise)
                      F.EnName.Text = "Seated hamstring stretch"
                      F.EnCommon.Text = "Back of thigh"
                      F.PBOK.PerformClick()
                  End Sub)
        Assert.Equal({"The new exercise must have a different name than the source exercise."}, Shown)
        ' The copy becomes user exercise 1 with code 'U'. It carries the source's text and picture
        ' name, while exercise 5 'E' keeps its own name.
        Assert.Equal("Back of thigh", Value("Select CommonName from Exercise where Exercise_Counter = 1 and Exercise_Code = 'U' and Exercise_Description = 'Seated hamstring stretch' and Stretch_Flag = True"))
        Assert.Equal("EX0005AS", Value("Select Picture from Picture where Exercise_Counter = 1 and Exercise_Code = 'U'"))
        Assert.Equal("Hold the stretch.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 1 and Exercise_Code = 'U'"))
        Assert.Equal("Hamstring stretch", Value("Select Exercise_Description from Exercise where Exercise_Counter = 5 and Exercise_Code = 'E'"))
    End Sub

    <Fact>
    Public Sub CopyOfAnExerciseFromClientHistoryKeepsItsWeight()
        Library(5, "Hamstring stretch")
        DC.Execute("Update Exercise set Exercise_Short_Description = 'Hamstring' where Exercise_Counter = 5")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (9, 'Jones', 'Therapist', #1/2/2020#)")
        ' The history row carries a weight of 5 lbs., which the library text row does not have.
        DC.Execute("Insert into History_Detail (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code, Sets, Repetitions, Repetition_Units, Times_Units, Weight, Weight_Units) Values (False, 9, 5, 'E', 2, 10, 'repetitions', 'once a day', '5', 'lbs.')")
        ' The exercise as the Client History tab opens it.
        Dim V As New FmView With {.Exercise = New CExercise(5, "E", False), .ForceSaveFlag = True}
        ' GetDBHistory loads the exercise as history key 9 stored it, so the copy starts from
        ' those values rather than the library's.
        V.Exercise.GetDBHistory(9, "")
        Answering(Sub() V.ShowDialog(),
                  Sub(F As FmView)
                      F.PBCopy.PerformClick()
                      F.PBOk.PerformClick()
                  End Sub,
                  Sub(F As FmNewExercise)
                      F.EnName.Text = "Seated hamstring stretch"
                      F.EnCommon.Text = "Back of thigh"
                      F.PBOK.PerformClick()
                  End Sub)
        ' The weight taken from the history row reaches the copy's text row.
        Assert.Equal("5", Value("Select Weight from Exercise_Text where Exercise_Counter = 1 and Exercise_Code = 'U' and Weight_Code = 1"))
    End Sub

    <Fact>
    Public Sub DeleteExercisePermanently()
        Library(5, "Hamstring stretch")
        Library(6, "Calf stretch")
        ' A protocol row that uses exercise 5 makes the first delete keep the exercise.
        DC.Execute("Insert into Protocol (Protocol_Counter, Exercise_Counter, Exercise_Code, Exercise_Seq, Standard_Flag) Values (1300, 5, 'E', 0, False)")
        Dim V As FmView = View(5)
        ' Kept at first for its protocol, the exercise is deleted when asked again.
        Answering(Sub() V.ShowDialog(), Sub(F As FmView)
                                             F.PBDelete.PerformClick()
                                             ' The four string steps answer, in order, the message
                                             ' boxes of both presses. Afterwards exercise 5's
                                             ' protocol, exercise, text and picture rows are all
                                             ' gone, and exercise 6 is untouched.
                                             F.PBDelete.PerformClick()
                                         End Sub, "Yes", "No", "Yes", "Yes")
        Assert.True(V.DeleteFlag)
        Assert.Null(Value("Select Exercise_Counter from Protocol where Exercise_Counter = 5"))
        Assert.Null(Value("Select Exercise_Counter from Exercise where Exercise_Counter = 5"))
        Assert.Null(Value("Select Exercise_Counter from Exercise_Text where Exercise_Counter = 5"))
        Assert.Null(Value("Select Exercise_Counter from Picture where Exercise_Counter = 5"))
        Assert.Equal("Calf stretch", Value("Select Exercise_Description from Exercise where Exercise_Counter = 6"))
    End Sub

    <Fact>
    Public Sub CriteriaSavedAndReadBack()
        Library(5, "Hamstring stretch")
        ' A user exercise of the same number keeps its muscles.
        DC.Execute("Insert into MELink (Exercise_Counter, Exercise_Code, Muscle_Number) Values (5, 'U', 1)")
        Dim V As FmView = View(5)
        Dim Read As FmCriteria = Nothing
        Answering(Sub() V.ShowDialog(),
                  Sub(F As FmView)
                      ' The criteria screen is opened twice. The first step edits and saves, and
                      ' the second only reads the saved values into Read and cancels.
                      F.PBCriteria.PerformClick()
                      F.PBCriteria.PerformClick()
                      F.PBOk.PerformClick()
                  End Sub,
                  Sub(F As FmCriteria)
                      F.EnName.Text = "Standing hamstring stretch"
                      Check(F, "Stretch").Checked = False
                      Check(F, "Active").Checked = True
                      Check(F, "Static").Checked = True
                      ' Add asks for a name through an input box, which "Low back" answers. The
                      ' new custom item is then ticked at index 0.
                      F.PBAdd.PerformClick()
                      F.LBCustom.SetItemChecked(0, True)
                      F.PBSave.PerformClick()
                      F.PBOK.PerformClick()
                  End Sub, "Low back",
                  Sub(F As FmCriteria)
                      Read = F
                      F.PBCancel.PerformClick()
                  End Sub)
        Assert.Equal("Standing hamstring stretch", Read.EnName.Text)
        Assert.True(Check(Read, "Active").Checked And Check(Read, "Static").Checked)
        Assert.False(Check(Read, "Stretch").Checked)
        Assert.Equal({"Low back"}, Read.LBCustom.CheckedItems.Cast(Of String)())
        ' The criteria are saved on the same counter 5, under the new name and flags.
        Assert.Equal(5, Value("Select Exercise_Counter from Exercise where Active_Flag = True and Static_Flag = True and Stretch_Flag = False and Exercise_Description = 'Standing hamstring stretch'"))
        ' After the criteria are saved, the view screen's caption shows the new name.
        Assert.Equal("View/Edit Exercise - Standing hamstring stretch", V.Text)
        ' Saving criteria for exercise 5 'E' leaves the muscle link of user exercise 5 'U' as it
        ' was.
        Assert.Equal(1, Value("Select Muscle_Number from MELink where Exercise_Counter = 5 and Exercise_Code = 'U'"))
    End Sub

    ' A Matrix site's MASTER office moves an exercise up its facility tree from the criteria screen.
    <Fact>
    Public Sub PromoteMovesAnExerciseUpTheFacilityTree()
        ' The assertions expect the office tree EAST, then REGION above it, then CORP at the top.
        SetReg("Matrix", "True")
        Facilities()
        Library(5, "Hamstring stretch")
        DC.Execute("Update Exercise Set Office_Code = 'EAST' where Exercise_Counter = 5")
        Dim Offices As New List(Of String)
        Answering(Sub() View(5).ShowDialog(),
                  Sub(F As FmView)
                      F.PBCriteria.PerformClick()
                      F.PBCancel.PerformClick()
                  End Sub,
                  Sub(F As FmCriteria)
                      Offices.Add(F.EnOffice.Text)
                      ' Promote writes the new office to the database at once, which the read of
                      ' Office_Code right after it checks.
                      F.PBPromote.PerformClick()
                      Offices.Add(Value("Select Office_Code from Exercise where Exercise_Counter = 5"))
                      F.PBPromote.PerformClick()
                      Offices.Add(F.EnOffice.Text)
                      ' Already at CORP, this press shows the "already at the top" message, which
                      ' "OK" answers, and the office stays CORP.
                      F.PBPromote.PerformClick()
                      F.EnOffice.Text = "EAST"
                      ' PromoteTop goes from EAST straight to the top office in a single press.
                      F.PBPromoteTop.PerformClick()
                      Offices.Add(F.EnOffice.Text)
                      F.PBCancel.PerformClick()
                  End Sub, "OK")
        Assert.Equal({"EAST", "REGION", "CORP", "CORP"}, Offices)
        Assert.Equal({"You are already at the top."}, Shown)
    End Sub

    <Fact>
    Public Sub PictureDrawnOnAndBandDeletedIsSaved()
        Library(5, "Hamstring stretch")
        Dim V As FmView = View(5)
        Answering(Sub() V.ShowDialog(),
                  Sub(F As FmView)
                      F.PBModify.PerformClick()
                      F.PBOk.PerformClick()
                  End Sub,
                  Sub(F As FmAddPic)
                      Drag(F, F.PBLine, New Point(10, 100), New Point(300, 100))
                      ' The band covers x 100 to 200 and y 50 to 150. After Delete, the line is
                      ' white at x 150 but still black at x 50 and 250.
                      Drag(F, F.PBBand, New Point(100, 50), New Point(200, 150))
                      F.ABDelete.PerformClick()
                      F.PBSave.PerformClick()
                      F.PBCancel.PerformClick()
                  End Sub)
        ' The edited picture is saved under the 'US' name, with OldPicture still naming the
        ' library file. That file keeps its black corner, as the last check shows.
        Assert.Equal("EX0005AS", Value("Select OldPicture from Picture where Exercise_Counter = 5 and Picture = 'US0005AS'"))
        Assert.Equal(0, Brightness("US0005AS.cmp", 50, 100))
        Assert.Equal(255, Brightness("US0005AS.cmp", 150, 100))
        Assert.Equal(0, Brightness("US0005AS.cmp", 250, 100))
        Assert.Equal(0, Brightness("US0005AS.cmp", 10, 10))
        Assert.Equal(0, Brightness("EX0005AS.cmp", 10, 10))
    End Sub

    <Fact>
    Public Sub TranslateExercisesOneAfterTheOther()
        Library(5, "Hamstring stretch")
        Library(6, "Calf stretch")
        ' The unit lists in Spanish, as Maintain Lists leaves them.
        DC.Execute("Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, Conversion, ListOrder) Values (7, 1, 1, 'segundos', 0, 1, 1), (7, 2, 1, 'minutos', 0, 0, 2), (6, 1, 1, 'libras', 0, 0, 1), (6, 2, 1, 'banda', 12, 0, 2), (8, 1, 1, 'una vez al día', 0, 7, 1), (9, 3, 1, 'repeticiones', 0, 0, 1), (9, 5, 1, 'minutos', 0, 0, 2)")
        ' Called again so the Spanish list rows inserted just before are loaded.
        PopulateGlobalLists()
        SetReg("Translate", "True")
        ' TranslateCode 1 matches the Language_Code 1 of the rows checked below.
        SetReg("TranslateCode", "1")
        Answering(Sub() FBase.ABTranslate_Click(Nothing, Nothing),
                  Sub(F As FmView)
                      Assert.Equal("Hold the stretch.", F.EnEnglishText.Text)
                      F.EnText.Text = "Mantenga el estiramiento."
                      F.PBNext.PerformClick()
                      Assert.Equal("6", F.LExerciseNumber.Text)
                      Assert.Equal("", F.EnText.Text)
                      F.EnText.Text = "Estire la pantorrilla."
                      ' Exercise 6 is the last one left. The "No more exercises" box gets no step,
                      ' so it is closed, and the screen stays on 6.
                      F.PBNext.PerformClick()
                      Assert.Equal("6", F.LExerciseNumber.Text)
                      F.PBCancel.PerformClick()
                  End Sub)
        Assert.Equal({"No more exercises to translate."}, Shown)
        Assert.Equal("Mantenga el estiramiento.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 5 and Language_Code = 1"))
        Assert.Equal("Estire la pantorrilla.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 6 and Language_Code = 1"))
        ' Translating adds a language 1 row and leaves the English row of exercise 6 as it was.
        Assert.Equal("Hold the stretch.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 6 and Language_Code = 0"))
    End Sub

    <Fact>
    Public Sub ReviewExercisesByNumber()
        Library(5, "Hamstring stretch")
        Library(6, "Calf stretch")
        ' Review asks for a starting number through an input box, which "5" answers.
        Answering(AddressOf FBase.ABReview.PerformClick, "5",
                  Sub(F As FmView)
                      Assert.Equal("#5", F.LExerciseNumber.Text)
                      ' The box that Back shows at the first exercise takes the next step, "OK".
                      ' Next then opens the criteria screen, which the last step answers, before
                      ' moving on to exercise 6.
                      F.PBBack.PerformClick()
                      F.EnText.Text = "Hold the stretch for a while."
                      F.PBNext.PerformClick()
                      Assert.Equal("#6", F.LExerciseNumber.Text)
                      F.PBCancel.PerformClick()
                  End Sub, "OK",
                  Sub(F As FmCriteria)
                      Check(F, "Static").Checked = True
                      F.PBNext.PerformClick()
                  End Sub)
        Assert.Equal({"You are already on the first exercise."}, Shown)
        ' Static was ticked in the criteria step while exercise 5 was shown, so only exercise 5
        ' carries the flag.
        Assert.Equal(5, Value("Select Exercise_Counter from Exercise where Static_Flag = True"))
        Assert.Equal("Hold the stretch for a while.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 5"))
    End Sub

    <Fact>
    Public Sub ReviewTranslationsRefusesAStartThatIsNotANumber()
        Library(5, "Hamstring stretch")
        ' The input box gets "abc". The refusal message takes "OK", and no view screen is left
        ' open.
        Answering(AddressOf FBase.ABReviewTranslations.PerformClick, "abc", "OK")
        Assert.Equal({"A valid number must be entered."}, Shown)
        Assert.Empty(Application.OpenForms.OfType(Of FmView)())
    End Sub

    <Fact>
    Public Sub TranslationStatisticsCountWordsLeftAndDone()
        Library(2944, "Hamstring stretch")
        Library(2945, "Calf stretch")
        ' Only 2944 has a language 1 row, so one of the two exercises counts as translated.
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text) Values (2944, 'E', 1, 'Mantenga el estiramiento.')")
        Answering(Sub() FBase.ABStatistics_Click(Nothing, Nothing), "OK")
        ' Each library text, "Hold the stretch.", has 3 words, so two exercises give 6 English
        ' words. The Spanish text "Mantenga el estiramiento." gives 3 translated words.
        Assert.Equal({"Statistics. Number of Exercises to Translate: 2 Translated: 1 English Words to Translate: 6 Total Words Translated: 3"}, Shown)
    End Sub

    <Fact>
    Public Sub ExerciseDefaultsSavedShowAgainAndReachTheExercisesOfTheirType()
        Library(5, "Hamstring stretch")
        Answering(Sub() FBase.ABExerciseDefaults_Click(Nothing, Nothing),
                  Sub(F As FmDef)
                      ' The Stretch type is already selected when the screen opens.
                      Assert.True(F.RBStretch.Checked)
                      F.EnSets.Text = "3"
                      F.EnRepetitions.Text = "12"
                      F.CmRepetitions.Text = "repetitions"
                      F.CmTimes.Text = "twice a day"
                      F.CBHold.Checked = True
                      F.EnHold.Text = "30"
                      F.CMHold.Text = "seconds"
                      ' A hold too big for the list is refused with a message, and the screen stays.
                      F.EnHold.Text = "40000"
                      ' This save shows an error box, which "OK" answers. The next save asks the
                      ' update question, which "Yes" answers.
                      F.PBSave.PerformClick()
                      F.EnHold.Text = "30"
                      F.PBSave.PerformClick()
                      ' Switching to another type clears the fields. Switching back reloads the
                      ' stretch defaults that were just saved.
                      F.RBIsometrics.Checked = True
                      Assert.Equal("", F.EnSets.Text)
                      Assert.False(F.CBHold.Checked)
                      F.RBStretch.Checked = True
                      Assert.Equal({"3", "12", "repetitions", "twice a day", "30", "seconds"}, {F.EnSets.Text, F.EnRepetitions.Text, F.CmRepetitions.Text, F.CmTimes.Text, F.EnHold.Text, F.CMHold.Text})
                      Assert.True(F.CBHold.Checked And F.EnHold.Enabled)
                      F.PBCancel.PerformClick()
                  End Sub, "OK", "Yes")
        Assert.StartsWith("Error in PBSave Click for FMDef.", Shown(0))
        Assert.Equal("Are you sure you wish to update all exercises of this exercise type?", Shown(1))
        ' The saved defaults reached the text row of library exercise 5, a stretch.
        Assert.Equal(30, Value("Select Hold from Exercise_Text where Exercise_Counter = 5 and Sets = 3 and Repetitions = 12 and Times_Code = 2 and Hold_Code = 1"))
    End Sub

    <Fact>
    Public Sub RestoreOriginalExerciseFromTheShippedDatabase()
        Library(5, "Hamstring stretch")
        Library(6, "Calf stretch")
        ' The copy made before the edits below holds the original rows that Restore reads back.
        File.Copy(Folder & "velviza4.mdb", Folder & "backup/velviza4.mdb")
        DC.Execute("Update Exercise_Text set Exercise_Text = 'Stretch till it hurts.', Update_Date = #3/4/2024# where Exercise_Counter = 5")
        DC.Execute("Update Picture set Picture = 'US0005AS' where Exercise_Counter = 5")
        DC.Execute("Delete from Exercise where Exercise_Counter = 6")
        Dim Listed As String() = Nothing
        Answering(Sub() FBase.ABRestoreExer_Click(Nothing, Nothing),
                  Sub(F As FmEPRestore)
                      ' The first 20 characters of each list line hold the exercise name, padded
                      ' with spaces.
                      Listed = F.LBList.Items.Cast(Of String)().Select(Function(S) S.Substring(0, 20).Trim()).ToArray()
                      F.LBList.SetSelected(0, True)
                      F.LBList.SetSelected(1, True)
                      F.PBRestore.PerformClick()
                  End Sub, "Yes", "OK")
        Assert.Equal({"Hamstring stretch", "Calf stretch"}, Listed)
        ' The confirmation takes "Yes" and the success box takes "OK".
        Assert.Equal({"All selected information will be overwritten with the orginal information.  Are you sure you wish to continue?", "Successfully restored data."}, Shown)
        Assert.Equal("Hold the stretch.", Value("Select Exercise_Text from Exercise_Text where Exercise_Counter = 5"))
        Assert.Equal("EX0005AS", Value("Select Picture from Picture where Exercise_Counter = 5"))
        Assert.Equal("Calf stretch", Value("Select Exercise_Description from Exercise where Exercise_Counter = 6"))
    End Sub

    <Fact>
    Public Sub VideoListKeepsExercisesWithVideosAndTheirNotes()
        Dim Fm As New FmVideoList
        Answering(Sub() Fm.ShowDialog(),
                  Sub(F As FmVideoList)
                      ' Mono's grid adds a blank row when its new row is clicked, so the rows go in through the table it shows.
                      CType(F.GRExList.DataSource, DataTable).Rows.Add(#3/4/2024#, 12)
                      CType(F.GRNotes.DataSource, DataTable).Rows.Add(12, "Shows the band at knee height.")
                      F.PBOk.PerformClick()
                  End Sub)
        Assert.Empty(Shown)
        ' The exercise row added through the first grid is stored with its date and counter 12.
        Assert.Equal(New Date(2024, 3, 4), Value("Select CreateDate from ExerciseVideo where Exercise_Counter = 12"))
        Assert.Equal("Shows the band at knee height.", Value("Select Notes from ExerciseVideoNote where Exercise_Counter = 12"))
    End Sub


    <Fact>
    Public Sub UseAskedBeforePrintingOnceForAllOfAKind()
        Library(5, "Band row")
        Library(6, "Band curl")
        Library(7, "Dumbbell press")
        ' Exercises 5 and 6 share one Weight_Code and 7 has another, so the first window's All
        ' button covers both 5 and 6, and only two windows appear.
        DC.Execute("Update Exercise_Text set Weight_Code = 2 where Exercise_Counter < 7")
        DC.Execute("Update Exercise_Text set Weight_Code = 1 where Exercise_Counter = 7")
        Dim E As New CExercises
        E.AddExercise(5, "E")
        E.AddExercise(6, "E")
        E.AddExercise(7, "E")
        E.GetFromDB(False)
        Dim Asked As New List(Of String)
        ' The assertion runs inside the action, so the windows GetUseInfo opens are answered while
        ' it runs. True means every use was given.
        Answering(Sub() Assert.True(E.GetUseInfo()),
                  Sub(F As FmMsg)
                      Asked.Add(F.LDescription.Text)
                      F.CmUse.Text = "red"
                      F.PBAll.PerformClick()
                  End Sub,
                  Sub(F As FmMsg)
                      ' The window for exercise 7 shows "lbs." as its unit label.
                      Asked.Add(F.LDescription.Text & ": " & F.LUse.Text)
                      F.EnUse.Text = "8"
                      F.PBOk.PerformClick()
                  End Sub)
        Assert.Equal({"Band row", "Dumbbell press: lbs."}, Asked)
        ' Exercises 5 and 6 both take "red" with the unit "elastic band", and exercise 7 takes the
        ' 8 entered with "lbs.".
        Assert.Equal({"red elastic band", "red elastic band", "8 lbs."}, {0, 1, 2}.Select(Function(I) E.GetExercise(I).Weight & " " & E.GetExercise(I).Weight_Units))
    End Sub

    <Fact>
    Public Sub CancelledUseStopsThePrint()
        Library(7, "Dumbbell press")
        DC.Execute("Update Exercise_Text set Weight_Code = 1")
        Dim E As New CExercises
        E.AddExercise(7, "E")
        E.GetFromDB(False)
        ' Cancel in the use window makes GetUseInfo return False.
        Answering(Sub() Assert.False(E.GetUseInfo()), Sub(F As FmMsg) F.PBCancel.PerformClick())
    End Sub

    <Fact>
    Public Sub NewExerciseRefusedWithoutTextTypeOrName()
        Answering(Sub() FBase.ABAddExercise_Click(Nothing, Nothing),
                  Sub(F As FmWMsg) F.PBOk.PerformClick(),
                  Sub(F As FmView)
                      F.CmRepetitions.Text = "repetitions"
                      F.CmTimes.Text = "once a day"
                      ' Next with no text shows the first refusal, which "OK" answers. The second
                      ' Next, with text, opens the criteria screen.
                      F.PBNext.PerformClick()
                      F.EnText.Text = "Lie on your back and lift one leg."
                      F.PBNext.PerformClick()
                      F.PBCancel.PerformClick()
                  End Sub, "OK",
                  Sub(F As FmCriteria)
                      ' The three Next presses are refused in turn for no criteria, no type and no
                      ' name, each answered by "OK". Back then returns to the text screen, where
                      ' Cancel asks to exit and "Yes" answers.
                      F.PBNext.PerformClick()
                      Check(F, "Static").Checked = True
                      F.PBNext.PerformClick()
                      Check(F, "Stretch").Checked = True
                      F.PBNext.PerformClick()
                      F.PBBack.PerformClick()
                  End Sub, "OK", "OK", "OK", "Yes")
        Assert.Equal({"Valid Text information must be entered for the exercise.", "At least one criteria must be specified for each exercise.", "An Exercise Type criteria must be specified for each exercise.", "An Exercise Name must be entered for this exercise.", "Exit without saving this exercise?"}, Shown)
        ' Nothing was saved, so neither table has a row.
        Assert.Null(Value("Select Exercise_Counter from Exercise"))
        Assert.Null(Value("Select Exercise_Counter from Exercise_Text"))
    End Sub

    <Fact>
    Public Sub ExpertEditionWithoutAdvancedFeaturesMayNotCopyOrDelete()
        Library(5, "Hamstring stretch")
        Licensed("E")
        ' Not CInt(2 ^ 14) sets every bit of Modules except the one of value 16384.
        GetType(CSecurity).GetField("Modules", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Security, Not CInt(2 ^ 14))
        Dim V As FmView = View(5)
        Answering(Sub() V.ShowDialog(),
                  Sub(F As FmView)
                      F.PBCopy.PerformClick()
                      F.PBDelete.PerformClick()
                      F.PBOk.PerformClick()
                  End Sub, "OK", "OK")
        ' Exactly two boxes appear, one for each refused action, and "OK" answers each.
        Assert.Equal(2, Shown.Count)
        Assert.StartsWith("Currently you may not copy the exercise because you do not own the Advanced Features Module.", Shown(0))
        Assert.StartsWith("Currently you may not delete the exercise because you do not own the Advanced Features Module.", Shown(1))
        Assert.Equal("Hamstring stretch", Value("Select Exercise_Description from Exercise"))
        ' Neither the copy nor the delete changed the exercise table.
        Assert.Equal(1, Value("Select Count(*) from Exercise"))
    End Sub

    <Fact>
    Public Sub ChangeDosageForThisProgramOnly()
        Library(5, "Hamstring stretch")
        FBase.Exercises = New CExercises
        ' FBase's program holds exercise 5 as its selected item, so ViewEdit opens it from the
        ' program.
        FBase.Exercises.AddExercise(5, "E")
        FBase.Exercises.GetFromDB(False)
        FBase.Exercises.RepopulateLB(FBase.LBSelect)
        FBase.LBSelect.SelectedIndex = 0
        Answering(AddressOf FBase.ABViewEdit.PerformClick,
                  Sub(F As FmView)
                      F.EnSets.Text = "4"
                      F.PBOk.PerformClick()
                  End Sub)
        ' The program's copy now has 4 sets, while the library text row keeps its original 1.
        Assert.Equal(4, FBase.Exercises.GetExercise(0).Sets)
        Assert.Equal(1, Value("Select Sets from Exercise_Text where Exercise_Counter = 5"))
    End Sub

End Class
