Imports System.Linq

' Printing a program (FmPrint and the dialogs it opens, the main window's print and quick-print
' jobs, FmNumbers) on a test database, under Xvfb. Dialogs are modal: each step of Through waits
' for its form to open and acts on it as a user would. Printed jobs go to the CUPS PDF printer
' and land in ~/PDF.
Public Class PrintJobsTests
    ''' <summary>
    ''' Environment.SpecialFolder.Personal is the home directory under Mono on Linux, so this is the
    ''' ~/PDF folder the PDF printer writes to. Jobs creates it before listing it.
    ''' </summary>
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
    ' The texts of the message boxes answered, in order.
    Private Shared ReadOnly Said As New List(Of String)

    ''' <summary>
    ''' A fresh database and the main window (list layout) holding a program of Wall Squat (2 x 10,
    ''' hold 5 seconds, with a picture) and Band Row (3 x 12 with an elastic band, "left hand"), and
    ''' the topic Knee care when asked.
    ''' </summary>
    Private Shared Function Program(Optional ByVal Topic As Boolean = False) As CExercises
        ' Settings and rows are written before PopulateGlobalLists and FmBase run, so the lists
        ' and main window built afterwards see them.
        Fresh()
        SetReg("Tool", "False")
        SetReg("ShowHelpTip", "False")
        SetReg("List", "True")
        ' The picture is saved as a PNG under the .cmp name. The Picture row refers to it by the
        ' name without extension, Ex0101. Using disposes the bitmap once it is saved.
        Using B As New Bitmap(100, 100)
            Graphics.FromImage(B).FillEllipse(Brushes.Black, 40, 10, 20, 20)
            B.Save(DBMPath & "Ex0101.cmp", Imaging.ImageFormat.Png)
        End Using
        ' Both exercises share code 'E'. The counters 101 and 102 are what AddExercise and the
        ' number entry of FmNumbers use later.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Update_Date) Values (101, 'E', 'Wall Squat', #1/2/2020#)")
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Update_Date) Values (102, 'E', 'Band Row', #1/2/2020#)")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Weight_Code, Hold, Hold_Code, Update_Date) Values (101, 'E', 0, 'Stand with your back against the wall.', 2, 10, 3, 1, 0, 5, 1, #1/2/2020#)")
        ' Band Row gives no Hold value, and its text names the left hand. The side tests assert
        ' that this sentence changes, and the print tests look for it in the output.
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Weight_Code, Update_Date) Values (102, 'E', 0, 'Pull the band with your left hand.', 3, 12, 3, 2, 2, #1/2/2020#)")
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (101, 'E', 0, 'Ex0101', 'S')")
        PopulateGlobalLists()
        FBase = New FmBase
        FBase.Show()
        ' The result is the main window's own collection. What a test does to it shows on FBase,
        ' and what FmPrint does to it shows in the test.
        Program = FBase.Exercises
        Program.AddExercise(101, "E")
        Program.AddExercise(102, "E")
        If Topic Then
            ' Topic text 7 points at file PE00007. The RTF written next holds "Printjob walk", the
            ' mark later used to find the topic's printed job. \fs24 is 12 point, since RTF sizes
            ' are in half-points.
            DC.Execute("Insert into Standard_Text (Text_Counter, Language_Code, Description, FileName) Values (7, 0, 'Knee care', 'PE00007')")
            File.WriteAllText(DBMPath & "PE00007.tx", "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\pard\f0\fs24 Cool the knee after the Printjob walk.\par}")
            Program.AddTopic(7)
        End If
        ' Called once after all items are added, so the main window's list box shows the whole
        ' program.
        Program.GetFromDB(False)
        Program.RepopulateLB(FBase.LBSelect)
        ' Cleared last so message boxes raised during setup never count toward a test's expected
        ' Said list. Said is shared by every test in the class.
        Said.Clear()
    End Function

    ''' <summary>Runs Trigger; each step acts on the next form of its type name that opens meanwhile.</summary>
    Private Shared Sub Through(ByVal Trigger As Action, ByVal ParamArray Steps() As Tuple(Of String, Action(Of Form)))
        ' A timer a step: Mono ticks no timer again while its own tick waits on a dialog.
        Dim Index As Integer = 0, Busy As New List(Of Form), Timers As New List(Of Timer), Failed As Exception = Nothing
        ' A failure ends the walk: every window but the main one closes.
        Dim Fail As Action(Of Exception) = Sub(Ex)
                                                ' Only the first failure is kept. Later ones, such
                                                ' as errors raised while windows close, are dropped.
                                                If Failed Is Nothing Then Failed = Ex
                                                ' Reverse walks OpenForms newest first, so the
                                                ' innermost modal dialog closes before the form that
                                                ' opened it. ToArray snapshots the collection
                                                ' because closing forms changes it during the loop.
                                                For Each W As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
                                                    If W IsNot FBase Then W.Close()
                                                Next
                                            End Sub
        ' So does a window left waiting a minute (each minute, for windows that ask on closing).
        Dim Watch As New Timer With {.Interval = 60000}
        ' Index + 1 is the 1-based number of the step still waiting. For example, if two steps
        ' ran, the message names step 3.
        AddHandler Watch.Tick, Sub() Fail(New TimeoutException("Waiting at step " & (Index + 1)))
        Timers.Add(Watch)
        Watch.Start()
        ' Each step gets its own 150 ms timer, all started before Trigger. Trigger usually blocks
        ' in ShowDialog, so only the modal forms' message loops run the ticks.
        For I As Integer = 0 To Steps.Length - 1
            Dim Mine As Integer = I, T As New Timer With {.Interval = 150}
            AddHandler T.Tick, Sub()
                                   ' Index is shared by all timers, and a timer acts only on its
                                   ' own turn. Steps therefore run strictly in the order given,
                                   ' even if a later step's form opens first.
                                   If Index <> Mine Then Exit Sub
                                   For Each F As Form In Application.OpenForms
                                       ' Busy keeps a form whose step is still running from being
                                       ' taken by a later step of the same type name. That step is
                                       ' often blocked in a modal dialog it opened, as with the
                                       ' two FmStockList steps.
                                       If F.GetType().Name = Steps(Mine).Item1 AndAlso Shown(F) AndAlso Not Busy.Contains(F) Then
                                           ' The timer is stopped and Index advanced before the
                                           ' action runs. The action usually opens a modal dialog
                                           ' and stays inside it, and the next step's timer must
                                           ' be free to fire meanwhile.
                                           T.Stop()
                                           Index += 1
                                           Busy.Add(F)
                                           Try
                                               Steps(Mine).Item2.Invoke(F)
                                           Catch Ex As Exception
                                               ' A failed step goes through Fail, so open dialogs
                                               ' close and Trigger can return. The exception is
                                               ' raised on the test thread afterwards.
                                               Fail(Ex)
                                           End Try
                                           ' This runs even after a failure, since the Catch
                                           ' swallows the exception.
                                           Busy.Remove(F)
                                           Exit For
                                       End If
                                   Next
                               End Sub
            Timers.Add(T)
            T.Start()
        Next
        ' Trigger returns only when the modal chain it started has closed, whether by the steps or
        ' by Fail.
        Trigger()
        ' Disposing stops every timer, including the watchdog and the timers of steps that never
        ' ran.
        Timers.ForEach(Sub(T) T.Dispose())
        ' ExceptionDispatchInfo rethrows the step's exception with its original stack trace rather
        ' than one from here.
        If Failed IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failed).Throw()
        ' Checks that every step found its form. A Trigger that returned early leaves Index short,
        ' for example 2 of 3.
        Assert.Equal(Steps.Length, Index)
    End Sub

    ''' <summary>The form has loaded and shows (Mono's flag for its Shown event).</summary>
    Private Shared Function Shown(ByVal F As Form) As Boolean
        ' A step acts only when both hold, so it never works on a form that is visible but has not
        ' yet raised Shown. The field is read by reflection from the Form base class.
        Return F.Visible AndAlso GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F)
    End Function

    ''' <summary>
    ''' Pairs a form's type name with the action to run on it, the shape Through takes for each
    ''' step.
    ''' </summary>
    Private Shared Function [On](ByVal Name As String, ByVal Act As Action(Of Form)) As Tuple(Of String, Action(Of Form))
        Return Tuple.Create(Name, Act)
    End Function

    ''' <summary>A message box: its text goes to Said, then the button Answer (or the close box) ends it.</summary>
    Private Shared Function Box(Optional ByVal Answer As String = "") As Tuple(Of String, Action(Of Form))
        Return [On]("MessageBoxForm", Sub(B)
                                          ' The text is read by reflection from the box's private
                                          ' field msgbox_text in the order the boxes open, so
                                          ' tests can compare Said with the exact messages.
                                          Said.Add(B.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(B))
                                          ' With no Answer the box is closed as with its close
                                          ' box. Otherwise the button whose caption matches is
                                          ' pressed.
                                          If Answer = "" Then B.Close() Else Press(B, Answer)
                                      End Sub)
    End Function

    ''' <summary>The print dialog, answered OK (or Cancel).</summary>
    Private Shared Function PrintDialog(Optional ByVal Answer As String = "OK") As Tuple(Of String, Action(Of Form))
        ' Matches any form of type DialogForm. In these tests both the print dialog and the save
        ' dialog are of that type, and the answer is a button caption.
        Return [On]("DialogForm", Sub(D) Press(D, Answer))
    End Function

    ''' <summary>FmMsg asking what the band exercise uses: a red band.</summary>
    Private Shared Function RedBand() As Tuple(Of String, Action(Of Form))
        Return [On]("FmMsg", Sub(U)
                                 ' The chosen use shows in print as "Use red elastic band.", the
                                 ' mark several tests search for.
                                 CType(Find(U, "CmUse"), ComboBox).SelectedItem = "red"
                                 Click(U, "PBOk")
                             End Sub)
    End Function

    Private Shared Sub Press(ByVal F As Control, ByVal Caption As String)
        For Each C As Control In F.Controls
            ' Mnemonic markers are stripped, so "&OK" matches "OK". Only direct children of F are
            ' searched, not nested containers.
            If TypeOf C Is Button AndAlso C.Text.Replace("&", "") = Caption Then CType(C, Button).PerformClick() : Exit Sub
        Next
        ' Reaching here means no direct child button had that caption. Inside a step, the throw
        ' fails the walk through Fail.
        Throw New InvalidOperationException("No button " & Caption)
    End Sub

    Private Shared Sub Click(ByVal F As Form, ByVal Name As String)
        ' PerformClick runs the click handler as a user click would, including any modal dialog it
        ' opens. Click therefore returns only after that dialog closes.
        CType(Find(F, Name), Button).PerformClick()
    End Sub

    Private Shared Sub Client(ByVal P As Form, ByVal Name As String, ByVal IssuedBy As String)
        ' The combos' Text is set directly rather than a list item chosen, so names missing from
        ' the lists can be given.
        Find(P, "CmClient").Text = Name
        Find(P, "CmPractitioner").Text = IssuedBy
    End Sub

    ''' <summary>The grid of FmPrint's tab, as the user sees it.</summary>
    Private Shared Function Grid(ByVal P As Form) As DataGridView
        ' The DataGridView is taken as the first child control of Grid1.
        Return CType(Find(P, "Grid1").Controls(0), DataGridView)
    End Function

    ''' <summary>
    ''' The jobs printed since Before (the files of PdfFolder then) that hold one of Marks, by file
    ''' name with their text; waits for Count of them.
    ''' </summary>
    Private Shared Function Printed(ByVal Before As String(), ByVal Count As Integer, ByVal ParamArray Marks() As String) As Dictionary(Of String, String)
        ' Texts holds matching jobs by path. Others holds finished jobs of other programs, so they
        ' are not read again on later passes.
        Dim Texts As New Dictionary(Of String, String), Others As New List(Of String)
        ' 120 passes with a 250 ms sleep give the printer about 30 seconds to write the files.
        For Wait As Integer = 1 To 120
            ' Except drops files that existed before the test and files already sorted, so each
            ' pass reads only new, unsettled files.
            For Each Job As String In Directory.GetFiles(PdfFolder).Except(Before).Except(Texts.Keys).Except(Others).ToArray()
                ' A job still being written reads as nothing; one of another program is left alone.
                Dim Text As String = ReportTests.PdfText(Job)
                ' An empty text goes into neither list, so that job is read again on the next pass
                ' once it has been written.
                If Marks.Any(Function(M) Text.Contains(M)) Then Texts.Add(Job, Text) Else If Text.Trim() <> "" Then Others.Add(Job)
            Next
            ' Stops as soon as Count matches are found. The assert below then also fails if more
            ' matched than asked, for example 6 when 5 were expected.
            If Texts.Count >= Count Then Exit For
            Threading.Thread.Sleep(250)
        Next
        Assert.Equal(Count, Texts.Count)
        Return Texts
    End Function

    Private Shared Function Jobs() As String()
        ' CreateDirectory does nothing if the folder exists. It lets GetFiles return an empty list
        ' rather than throw when the printer has not yet made the folder.
        Directory.CreateDirectory(PdfFolder)
        Return Directory.GetFiles(PdfFolder)
    End Function

    '--------------------------------------------------------------------------------------------
    ' FmPrint's own buttons and options on a two-exercise program.

    <Fact>
    Public Sub TimeSidesAndPyramidsChangeTheProgram()
        Dim E As CExercises = Program()
        ' Two pyramid rows on the squat make its Sets cell read "Pyr" instead of its 2 sets.
        E.GetExercise(0).AddPyramid(10, 20)
        E.GetExercise(0).AddPyramid(8, 25)
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                ' 2 x 10 with 5 seconds hold, and 3 x 12: 106 seconds.
                Click(P, "PBTime")
                ' The estimate goes into the comment box, not a message box, so it adds nothing to
                ' Said.
                Assert.Equal("This program will take approximately 2 minutes to complete.", Find(P, "EnComment").Text)

                ' Setting Checked runs the radio button's change handling as a click would. The
                ' asserts show it puts every exercise on the left side and rewrites Band Row's
                ' text.
                CType(Find(P, "RBLeft"), RadioButton).Checked = True
                Assert.True(E.GetExercise(0).Left And E.GetExercise(1).Left)
                Assert.Equal("Pull the band with your right hand.", E.GetExercise(1).Exercise_Text)

                Assert.Equal("Pyr", Grid(P).Rows(0).Cells(1).Value)
                Click(P, "PBRemovePyramids")
                Assert.False(E.GetExercise(0).HasPyramids)
                Assert.Equal("2", Grid(P).Rows(0).Cells(1).Value)
                ' The other has none to remove.
                Grid(P).CurrentCell = Grid(P).Rows(1).Cells(0)
                Click(P, "PBRemovePyramids")
                P.Close()
            End Sub), Box())
            ' Said holds only that box: the time estimate and the first removal raised none.
            Assert.Equal({"No Pyramids have been associated with the exercise."}, Said)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub ExportWritesTheProgramAndItsTopicToThePdfNamed()
        Dim E As CExercises = Program(Topic:=True)
        ' This path is typed into the save dialog in place of the offered name, and the asserts
        ' read that file.
        Dim FileName As String = DBMPath & "Pat's program.pdf"
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Client(P, "Pat Printjob", "Dr. Lee")
                CType(Find(P, "CBDateGrid"), CheckBox).Checked = False
                Click(P, "PBExport")
            End Sub), [On]("DialogForm", Sub(D)
                ' The save dialog offers the client's name; the user types a path.
                Dim Name As ComboBox = D.Controls.OfType(Of ComboBox)().First(Function(C) C.Text = "Pat Printjob.pdf")
                Name.Text = FileName
                Press(D, "Save")
            End Sub))
            ' The program's pages (3 a page, chart copy), then the topic's.
            Assert.Equal(3, PdfSharp.Pdf.IO.PdfReader.Open(FileName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
            ' PdfText gives the text of the whole file, so each Contains check covers every page.
            Dim Text As String = ReportTests.PdfText(FileName)
            Assert.Contains("Client: Pat Printjob", Text)
            Assert.Contains("Pull the band with your left hand.", Text)
            Assert.Contains("Chart Copy", Text)
            ' Saved to the history and the screen closed: the main list is empty.
            Assert.Equal({"Pat Printjob|Dr. Lee"}, Rows("Select Last_Name, Practitioner_Name from History"))
            Assert.Equal(0, FBase.LBSelect.Items.Count)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub AquaticsAndOrientationScreensChangeTheExercises()
        Dim E As CExercises = Program()
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Click(P, "PBAquatic")
                Click(P, "PBCustom")
                P.Close()
            End Sub), [On]("FmAquatics", Sub(A)
                ' The water line at 30% on the squat; none on the row.
                Dim Bar As VScrollBar = Find(A, "VS1")
                Bar.Value = 30
                ' Setting Value raises no Scroll event. OnScroll is therefore invoked by
                ' reflection with an EndScroll event at 30, as at the end of a drag.
                GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Bar, {New ScrollEventArgs(ScrollEventType.EndScroll, 30)})
                CType(Find(A, "CB2"), CheckBox).Checked = True
                Dim Pic As Bitmap = CType(Find(A, "IM1"), Leadtools.WinForms.RasterImageViewer).Image.ConvertToGdiPlusImage()
                ' The pixel is sampled 5 pixels from the left at 30% of the height, using integer
                ' division. For a 100-pixel-high image that is row 30.
                Assert.Equal(Color.Blue.ToArgb(), Pic.GetPixel(5, Pic.Height * 30 \ 100).ToArgb())
                Click(A, "PBNext")
            End Sub), [On]("FmLeftRightCustom", Sub(C)
                Dim V As DataGridView = CType(Find(C, "GRList").Controls(0), DataGridView)
                ' Row 1 is Band Row. Setting Left there and pressing OK moves only that exercise
                ' to the left side, as asserted below.
                Assert.Equal("Right", V.Rows(1).Cells(1).Value)
                V.Rows(1).Cells(1).Value = "Left"
                Click(C, "PBOk")
            End Sub))
            Assert.Equal(30, E.GetExercise(0).AquaLine)
            ' -1 marks that the row has no water line.
            Assert.Equal(-1, E.GetExercise(1).AquaLine)
            Assert.False(E.GetExercise(0).Left)
            Assert.True(E.GetExercise(1).Left)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub OrientationScreenSetsTheExerciseOfEachRow()
        Dim E As CExercises = Program(Topic:=True)
        ' The topic stands before the last exercise, both in the T group.
        E.MoveUp(2)
        ' Set after the move so it applies to Band Row at its new index.
        E.GetExercise(2).Program = "T"
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Click(P, "PBCustom")
                P.Close()
            End Sub), [On]("FmLeftRightCustom", Sub(C)
                ' Only grid row 2 is changed. The asserts show that exercise 2 changed and
                ' exercise 0 did not, so grid rows follow program order with the topic counted.
                CType(Find(C, "GRList").Controls(0), DataGridView).Rows(2).Cells(1).Value = "Left"
                Click(C, "PBOk")
            End Sub))
            Assert.False(E.GetExercise(0).Left)
            Assert.True(E.GetExercise(2).Left)
        Finally
            Done()
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    ' The printing jobs, from the main window.

    <Fact>
    Public Sub PrintFromMainWindowPrintsSavesAndClears()
        Program()
        Dim Before As String() = Jobs()
        Try
            ' The red-band question opens before FmPrint does, so RedBand is the first step.
            Through(Sub() FBase.PBPrint.PerformClick(), RedBand(), [On]("FmPrint", Sub(P)
                Client(P, "Pat Printjob", "Dr. Lee")
                ' RBExercise1 prints one exercise a page. With the workout grid on as well, the
                ' job has three pages.
                CType(Find(P, "RBExercise1"), RadioButton).Checked = True
                CType(Find(P, "CBDateGrid"), CheckBox).Checked = False
                CType(Find(P, "CBChartPic"), CheckBox).Checked = False
                CType(Find(P, "CBWorkout"), CheckBox).Checked = True
                Click(P, "PBPrint")
            End Sub))
            ' One exercise a page, then the workout grid.
            Dim Text As String = Printed(Before, 1, "Pat Printjob").Values.Single()
            ' The text separates pages with form feeds (char 12). Trimming the trailing one before
            ' Split gives exactly the page count: "A\fB\fC\f" yields 3 parts.
            Dim Pages As String() = Text.TrimEnd(ChrW(12)).Split(ChrW(12))
            Assert.Equal(3, Pages.Length)
            Assert.Contains("Wall Squat", Pages(0))
            Assert.Contains("Use red elastic band.", Pages(1))
            Assert.Contains("Workout Grid", Pages(2))
            ' There is one History row, and one History_Detail row per exercise, joined by
            ' History_Key. Rows gives each row's columns joined by "|".
            Assert.Equal({"Pat Printjob|Dr. Lee|101", "Pat Printjob|Dr. Lee|102"}, Rows("Select Last_Name, Practitioner_Name, Exercise_Counter from History h, History_Detail d where h.History_Key = d.History_Key order by Exercise_Counter"))
            Assert.Equal(0, FBase.LBSelect.Items.Count)
            ' LastExercises still holds both exercises after the main list was cleared.
            Assert.Equal(2, FBase.LastExercises.Count)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub PreviewPrintedSavesThePdfAndTheHl7Message()
        Dim E As CExercises = Program()
        Dim Folder As String = DBMPath & "pdfs"
        Directory.CreateDirectory(Folder)
        ' The PDF and the HL7 message both go to one folder, so the test reads both there.
        SetReg("SavePDFDirectory", Folder)
        SetReg("SaveHL7Directory", Folder)
        ' Started with an HL7 message (FmStart keeps it): the client and issuer come from it.
        HL7 = New CHL7("HL7|P1|77|Printjob|Pat|19700101|20240301|D9|Lee|Dana")
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Assert.Equal("Pat Printjob", Find(P, "CmClient").Text)
                Assert.Equal("Dana Lee", Find(P, "CmPractitioner").Text)
                Click(P, "PBPreview")
            End Sub), [On]("FmPreview", Sub(V)
                Dim Strip As ToolStrip = Find(V, "VR").Controls.OfType(Of ToolStrip)().First()
                ' Item 5 of the viewer's tool strip shows the page label. Item 2 is the print
                ' control, whose click opens the print dialog answered by the next step.
                Assert.Equal("Page 1 of 3", Strip.Items(5).Text)
                Strip.Items(2).PerformClick()
            End Sub), PrintDialog())
            Dim Pdf As String = Directory.GetFiles(Folder, "*.pdf").Single()
            ' The expected file name is today's date as yyyyMMdd, the digit 2, then the client
            ' name.
            Assert.Equal(Format(Now, "yyyyMMdd") & "2Pat Printjob.pdf", Path.GetFileName(Pdf))
            Assert.Contains("Issued by: Dana Lee", ReportTests.PdfText(Pdf))
            Dim Msg As String() = File.ReadAllLines(Path.Combine(Folder, "NextGenMsg.txt"))
            ' Msg(0) is the MSH header carrying today's date. Msg(2) is not checked.
            Assert.Equal("MSH|^~\&||^P1|||" & Format(Now, "yyyyMMdd") & "||ORU^R01|1|P|2.3|", Msg(0))
            Assert.Equal("PID|||77||Printjob^Pat||19700101", Msg(1))
            ' The OBX line points at the saved PDF, joining folder and name with a backslash.
            Assert.Equal("OBX|1|RP|||" & Folder & "\" & Path.GetFileName(Pdf) & "^^AP^PDF", Msg(3))
            Assert.Single(Rows("Select History_Key from History"))
            ' The HL7 global is Nothing after the job, so the message is used only once.
            Assert.Null(HL7)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub EmailSendsTheProgramThroughTheMailServer()
        Dim E As CExercises = Program()
        Dim Got As New Text.StringBuilder
        ' Listen returns the port the system picked, so the mail server setting is host:port on
        ' loopback.
        SetReg("MailServer", "127.0.0.1:" & Listen(Got))
        ' The issuer is added to Practitioner and the lists are reloaded. The sender address
        ' entered later is then stored on this row.
        DC.Execute("Insert into Practitioner (Practitioner_Code, Practitioner_Name) Values (3, 'Dr. Lee')")
        PopulateGlobalLists()
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Client(P, "Pat Printjob", "Dr. Lee")
                Click(P, "PBEmail")
            End Sub), [On]("FmEmail", Sub(M)
                Assert.Equal("Your Exercise Program from: Dr. Lee", Find(M, "EnSubject").Text)
                Find(M, "EnFromEmail").Text = "lee@clinic.example"
                Find(M, "EnAddress").Text = "pat@client.example"
                ' PBTo is pressed before sending. The RCPT TO line asserted below carries the
                ' address typed in EnAddress.
                Click(M, "PBTo")
                Click(M, "PBEmail")
            End Sub))
            ' Sent before the screens closed.
            Dim Mail As String
            ' The listener thread may still be appending, so Got is read under the same lock it is
            ' written under.
            SyncLock Got : Mail = Got.ToString() : End SyncLock
            Assert.Contains("MAIL FROM:<lee@clinic.example>", Mail)
            Assert.Contains("RCPT TO:<pat@client.example>", Mail)
            Assert.Contains("Subject: Your Exercise Program from: Dr. Lee", Mail)
            ' The program goes out as an attachment named ExerciseProgram.pdf.
            Assert.Contains("filename=ExerciseProgram.pdf", Mail)
            Assert.Equal({"Pat Printjob|pat@client.example"}, Rows("Select Last_Name, Email from History"))
            ' The sender address typed on FmEmail ends up on the issuer's Practitioner row.
            Assert.Equal({"lee@clinic.example"}, Rows("Select Email from Practitioner where Practitioner_Name = 'Dr. Lee'"))
        Finally
            Done()
        End Try
    End Sub

    ''' <summary>A mail server on 127.0.0.1 for one message; what it is told goes to Got. Returns its port.</summary>
    Private Shared Function Listen(ByVal Got As Text.StringBuilder) As Integer
        ' Port 0 lets the system pick a free port. It is read from LocalEndpoint after Start.
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        Dim T As New Threading.Thread(Sub()
                                          ' Only one connection is served. After it closes, the
                                          ' listener is stopped.
                                          Using C As Net.Sockets.TcpClient = L.AcceptTcpClient(), S As Net.Sockets.NetworkStream = C.GetStream(), R As New StreamReader(S), W As New StreamWriter(S)
                                              ' SMTP lines end in CR LF. AutoFlush sends each
                                              ' reply at once, so the client is never left
                                              ' waiting.
                                              W.NewLine = vbCrLf
                                              W.AutoFlush = True
                                              ' 220 is the greeting an SMTP client waits for
                                              ' before sending commands.
                                              W.WriteLine("220 ready")
                                              Dim Data As Boolean = False, Line As String = R.ReadLine()
                                              Do While Line IsNot Nothing
                                                  SyncLock Got : Got.AppendLine(Line) : End SyncLock
                                                  ' Inside DATA, lines are recorded but not answered
                                                  ' until the lone "." that ends the message, which
                                                  ' gets 250.
                                                  If Data Then
                                                      If Line = "." Then Data = False : W.WriteLine("250 queued")
                                                  ElseIf Line.StartsWith("DATA") Then
                                                      Data = True : W.WriteLine("354 go on")
                                                  ElseIf Line.StartsWith("QUIT") Then
                                                      W.WriteLine("221 bye") : Exit Do
                                                  Else
                                                      ' Any other command, such as HELO, EHLO, MAIL FROM
                                                      ' or RCPT TO, is accepted with 250.
                                                      W.WriteLine("250 ok")
                                                  End If
                                                  ' ReadLine returns Nothing when the client closes
                                                  ' the connection, which ends the loop.
                                                  Line = R.ReadLine()
                                              Loop
                                          End Using
                                          L.Stop()
                                      End Sub)
        ' Background, so a thread still blocked in AcceptTcpClient does not keep the test process
        ' alive.
        T.IsBackground = True
        T.Start()
        Return CType(L.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    <Fact>
    Public Sub SaveKeepsTheProgramAsSetOnScreen()
        Dim E As CExercises = Program()
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                ' A new issuer is offered for the list.
                Client(P, "Pat Printjob", "Dr. New")
                ' Moving focus to the issuer and back, with DoEvents letting the focus events run,
                ' raises the question to add the new issuer. The next step answers it Yes.
                Find(P, "CmPractitioner").Focus()
                Application.DoEvents()
                Find(P, "CmClient").Focus()
                Application.DoEvents()
                ' The Sets heading sets every exercise's sets.
                Dim V As DataGridView = Grid(P)
                ' OnColumnHeaderMouseClick is invoked by reflection with column 1 and row -1 (the
                ' header), standing in for a click on the Sets heading. It opens FmGrid, where 4
                ' is entered.
                GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(V, {New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
                ' The later steps follow the order the dialogs open: the issuer question, FmGrid,
                ' FmPyramids, then the saved message.
                Click(P, "PBPyramids")
                Click(P, "PBSave")
                ' A value typed and not yet committed is kept when the screen closes.
                V.CurrentCell = V.Rows(1).Cells(2)
                ' BeginEdit opens the cell editor. NotifyCurrentCellDirty marks the cell changed,
                ' so closing the form commits 15 as Band Row's repetitions.
                V.BeginEdit(True)
                V.EditingControl.Text = "15"
                V.NotifyCurrentCellDirty(True)
                P.Close()
            End Sub), Box("Yes"), [On]("FmGrid", Sub(G)
                Find(G, "EnNum").Text = "4"
                Click(G, "PBOk")
            End Sub), [On]("FmPyramids", Sub(Y)
                ' Halving the weight per set would reach 0 by the third set, so the step is a third.
                Find(Y, "EnWeight").Text = "100"
                Find(Y, "EnWeightPercent").Text = "50"
                Click(Y, "PBCalc")
                Click(Y, "PBOk")
            End Sub), Box())
            Assert.Equal({"This practitioner name does not exist in the list.  Do you wish to add it to the list?", "Exercise Program Saved"}, Said)
            ' The new issuer was given a Practitioner row after the Yes answer.
            Assert.Single(Rows("Select Practitioner_Code from Practitioner where Practitioner_Name = 'Dr. New'"))
            ' The squat's sets are its pyramid's: FmPyramids' defaults, 3 sets of 10.
            Assert.Equal({"101|0", "102|4"}, Rows("Select Exercise_Counter, Sets from History_Detail order by Exercise_Counter"))
            ' Worked: the weight falls by a third of 100 per set, so 100, then 66.7 rounded to 67,
            ' then 33.3 rounded to 33. Each set has 10 repetitions.
            Assert.Equal({"1|10|100", "2|10|67", "3|10|33"}, Rows("Select [Set], Repetitions, Weight from Pyramids order by [Set]"))
            Assert.Equal(15, E.GetExercise(1).Repetitions)
            ' Save leaves the program on the main list, unlike the print and export jobs, which
            ' clear it.
            Assert.Equal(2, FBase.LBSelect.Items.Count)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub StockHeartRateAndTimeCommentsJoinTheClientComment()
        Dim E As CExercises = Program()
        ' FmTargetHeart turns this birth date into the age. The name is the one typed into
        ' CmClient.
        DC.Execute("Insert into Client (ClientId, Name, Status, DOB) Values (9, 'Pat Printjob', 'A', #1/1/1960#)")
        ' The setting adds the time comment whenever the screen opens.
        SetReg("TimeComment", "True")
        Dim F As New FmPrint With {.Exercises = E}
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Client(P, "Pat Printjob", "Dr. Lee")
                Click(P, "PBStock")
                Click(P, "PBTargetHeartRate")
                ' Worked: the rate is (220 − age) × 0.7, rounded. The age is DateDiff's count of
                ' calendar years, so at 64 it is 156 × 0.7 = 109.2, giving 109. Lines are joined
                ' by CrLf: time, stock comment, heart rate.
                Assert.Equal("This program will take approximately 2 minutes to complete." & vbCrLf & "Ice after exercising." & vbCrLf & "While exercising maintain a heart rate of " & Math.Round((220 - DateDiff("yyyy", #1/1/1960#, Today)) * 0.7) & " beats per minute.", Find(P, "EnComment").Text)
                P.Close()
            End Sub), [On]("FmStockList", Sub(L) Click(L, "PBAdd")), [On]("FmStockAdd", Sub(A)
                Find(A, "EnDescription").Text = "Ice"
                Find(A, "EnComment").Text = "Ice after exercising."
                ' CBDefault makes the comment a default, which the second FmPrint below checks.
                CType(Find(A, "CBDefault"), CheckBox).Checked = True
                Click(A, "PBOk")
            End Sub), [On]("FmStockList", Sub(L)
                ' The entry just added is selected as the first item of the list.
                CType(Find(L, "LBList"), ListBox).SelectedIndex = 0
                Click(L, "PBSelect")
            End Sub), [On]("FmTargetHeart", Sub(H)
                ' The age comes from the client's birth date.
                Assert.Equal(CStr(DateDiff("yyyy", #1/1/1960#, Today)), Find(H, "EnAge").Text)
                CType(Find(H, "RB70"), RadioButton).Checked = True
                Click(H, "PBCalc")
                Click(H, "PBOk")
            End Sub))
            ' A default stock comment is there when the screen next opens.
            SetReg("TimeComment", "False")
            ' Shown non-modally, so its controls are read directly without Through. TimeComment is
            ' off, so only the default stock comment remains.
            Dim Again As New FmPrint With {.Exercises = E}
            Again.Show()
            Assert.Equal("Ice after exercising.", Again.Controls.Find("EnComment", True)(0).Text)
            Again.Dispose()
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub LanguagePicturesAndBpmGridShowInThePreview()
        Dim E As CExercises = Program()
        ' A language-1 text is added for Band Row only, so the squat has no translation.
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Weight_Code, Update_Date) Values (102, 'E', 1, 'Tire de la banda con la mano izquierda.', 3, 12, 3, 2, 2, #1/2/2020#)")
        ' These list-code rows give language-1 descriptions, so the grid and the preview can show
        ' the Spanish wording.
        DC.Execute("Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, [Default], Conversion, Locked, Other, ListOrder) Values (8, 2, 1, 'dos veces al día', 0, False, 14, True, ' ', 2)")
        DC.Execute("Insert into ListCode (ListCode, Code, LanguageCode, Description, SubList, [Default], Conversion, Locked, Other, ListOrder) Values (6, 2, 1, 'banda elástica', 12, False, 0, True, ' ', 2)")
        PopulateGlobalLists()
        Dim F As New FmPrint With {.Exercises = E}
        Dim Text As String = ""
        Try
            Through(Sub() F.ShowDialog(FBase), [On]("FmPrint", Sub(P)
                Client(P, "Pat Printjob", "Dr. Lee")
                ' Steps after FmPrint follow the order the dialogs open: the language question
                ' answered Yes, the no-language notice, FmWMsg, FmGridBPM, then the preview.
                CType(Find(P, "CMLanguage"), ComboBox).SelectedItem = "Spanish"
                Assert.Equal("dos veces al día", Grid(P).Rows(1).Cells(4).Value)
                CType(Find(P, "CBPics"), CheckBox).Checked = True
                CType(Find(P, "RBExercise4"), RadioButton).Checked = True
                CType(Find(P, "CBDateGrid"), CheckBox).Checked = False
                CType(Find(P, "CBChartPic"), CheckBox).Checked = False
                CType(Find(P, "CBWorkoutBPM"), CheckBox).Checked = True
                Click(P, "PBPreview")
                P.Close()
            End Sub), Box("Yes"), Box(), [On]("FmWMsg", Sub(W) W.Close()), [On]("FmGridBPM", Sub(B)
                ' An age of 40 gives the 144 BPM looked for in the preview text.
                Find(B, "EnAge").Text = "40"
                Click(B, "PBOk")
            End Sub), [On]("FmPreview", Sub(V)
                ' The viewer's Document is read directly, so nothing is printed and no History row
                ' is written.
                Text = ReportTests.PdfText(CType(Find(V, "VR"), DataDynamics.ActiveReports.Viewer.Viewer).Document)
                V.Close()
            End Sub))
            Assert.Equal({"The default text has been modified for Band Row.  Not all language versions of the text match.  Do you still wish to print the exercise in another language?", "No Language Information found for all of the exercises."}, Said)
            ' Band Row in Spanish; the squat, untranslated, in English.
            Assert.Contains("Tire de la banda con la mano" & vbLf, Text)
            Assert.Contains("Stand with your back", Text)
            Assert.Contains("dos veces al día", Text)
            Assert.Contains("144 BPM", Text)
            ' Closed without printing: nothing saved.
            Assert.Empty(Rows("Select History_Key from History"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub QuickPrintsAndTheWorksheetReachThePrinter()
        Program(Topic:=True)
        Dim Before As String() = Jobs()
        Try
            ' Each Through waits for its own dialogs before the next button is clicked, so the
            ' jobs are sent one after another.
            Through(Sub() FBase.ABQuickPrint.PerformClick(), RedBand(), PrintDialog())
            Through(Sub() FBase.ABQuickWorkout.PerformClick(), RedBand(), PrintDialog())
            Through(Sub() FBase.ABQuickBlank.PerformClick(), PrintDialog())
            Through(Sub() FBase.ABPrintWorksheet.PerformClick(), PrintDialog())
            ' Five jobs come from four buttons. Printed waits until five new files each hold one
            ' of the marks.
            Dim Texts As Dictionary(Of String, String) = Printed(Before, 5, "red elastic", "Printjob walk", "Exercise Worksheet", "Client: ____")
            Assert.Single(Texts.Values.Where(Function(T) T.Contains("Exercise Program") And T.Contains("Use red elastic band.")))
            Assert.Single(Texts.Values.Where(Function(T) T.Contains("Workout Grid") And T.Contains("red elastic")))
            Assert.Single(Texts.Values.Where(Function(T) T.Contains("Workout Grid") And T.Contains("Client: ____")))
            Assert.Single(Texts.Values.Where(Function(T) T.Contains("Exercise Worksheet")))
            ' The topic prints at its own size: its 12 point text starts at the 1 inch margin.
            Dim Info As New Diagnostics.ProcessStartInfo("pdftotext", "-bbox """ & Texts.Single(Function(T) T.Value.Contains("Printjob walk")).Key & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Dim Word As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(Diagnostics.Process.Start(Info).StandardOutput.ReadToEnd(), "xMin=""([\d.]+)"" yMin=""([\d.]+)"" xMax=""[\d.]+"" yMax=""([\d.]+)"">Cool<")
            ' 72 points is one inch, so an xMin of 71 to 73 puts the word at the 1 inch margin.
            Assert.InRange(Val(Word.Groups(1).Value), 71, 73)
            ' yMax − yMin is the word's box height. 10 to 13 points fits the 12 point text.
            Assert.InRange(Val(Word.Groups(3).Value) - Val(Word.Groups(2).Value), 10, 13)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub RapidProgramFromNumbers()
        Program()
        Dim Before As String() = Jobs()
        Try
            Through(Sub() FBase.ABPrintNumbers.PerformClick(), [On]("FmNumbers", Sub(N)
                ' "1O2" contains a letter O, giving the invalid-number box. 999 gives the
                ' not-found box. "102, 101" opens FmPrint with the exercises in the order typed.
                For Each Numbers As String In {"101, 1O2", "101, 999", "102, 101"}
                    Find(N, "EnNumbers").Text = Numbers
                    Click(N, "PBPrint")
                Next
                Find(N, "EnNumbers").Text = "102"
                Click(N, "PBQuickPrint")
            End Sub), Box(), Box(), RedBand(), [On]("FmPrint", Sub(P)
                ' The tab title counts the exercises loaded from the typed numbers.
                Assert.Equal("Workout (2 Exercises)", CType(Find(P, "TBProgram"), TabControl).TabPages(1).Text)
                Assert.Equal("Band Row", Grid(P).Rows(0).Cells(0).Value)
                P.Close()
            End Sub), RedBand(), PrintDialog())
            ' The leading space in each message is the one after the comma in the typed list.
            Assert.Equal({" 1O2 is not a valid number.", "Exercise Number  999 not found."}, Said)
            Dim Text As String = Printed(Before, 1, "red elastic").Values.Single()
            Assert.Contains("Band Row", Text)
            ' The quick print of "102" holds Band Row alone.
            Assert.DoesNotContain("Wall Squat", Text)
        Finally
            Done()
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    ' The rules the jobs rest on.

    <Fact>
    Public Sub PrintingRefusesWithoutExercisesClientOrConsent()
        Dim E As CExercises = Program()
        ' ClearSelect empties the program, so the first print attempt is refused with the
        ' no-exercise box.
        FBase.ClearSelect()
        Try
            Through(Sub() FBase.PBPrint.PerformClick(), Box())
            E.AddExercise(101, "E")
            E.AddExercise(102, "E")
            ' With a value under EPassword, email is refused with the disabled-feature message.
            SetReg("EPassword", "x")
            Through(Sub() FBase.PBPrint.PerformClick(), RedBand(), [On]("FmPrint", Sub(P)
                ' With no client this gives the client-name box. The steps after FmPrint are that
                ' box, the disabled-feature box, then the print dialog answered Cancel.
                Click(P, "PBPrint")
                Client(P, "Pat Printjob", "Dr. Lee")
                Click(P, "PBEmail")
                ' Cancelling the print dialog prints and saves nothing.
                CType(Find(P, "CBPrintDialog"), CheckBox).Checked = True
                Click(P, "PBPrint")
                ' After the cancel FmPrint is still open, and no History row is written.
                Assert.True(P.Visible)
                P.Close()
            End Sub), Box(), Box(), PrintDialog("Cancel"))
            Assert.Equal({"At least one exercise must be selected in order to print.", "A client name must be entered.", "This feature has been disabled. Contact your system administrator to enable it."}, Said)
            Assert.Empty(Rows("Select History_Key from History"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub MakerListsFollowTheCheckBox()
        Dim E As CExercises = Program()
        ' With Link on, the CBMaker check box is shown.
        SetReg("Link", "True")
        DC.Execute("Insert into Practitioner (Practitioner_Code, Practitioner_Name, PractitionerType) Values (5, 'Coach Kim', 'T')")
        ' The client is tied to the type-T practitioner through Practitioner_Code 5. The History
        ' row supplies the name listed while the box is unchecked.
        DC.Execute("Insert into Client (ClientId, Name, Status, Practitioner_Code) Values (9, 'Bob Maker', 'A', 5)")
        DC.Execute("Insert into History (History_Key, Last_Name, Practitioner_Name, [Date]) Values (1, 'Old Client', 'Dr. Lee', #3/2/2024#)")
        PopulateGlobalLists()
        Dim F As New FmPrint With {.Exercises = E}
        Try
            ' Show rather than ShowDialog, so the test keeps control and checks the lists
            ' directly. Dispose in Finally closes the form.
            F.Show()
            Dim C As ComboBox = F.Controls.Find("CmClient", True)(0), Maker As CheckBox = F.Controls.Find("CBMaker", True)(0)
            ' Unchecked at the start: every client of the history.
            Assert.True(Maker.Visible And Not Maker.Checked)
            Assert.Equal({"Old Client"}, C.Items.Cast(Of String))
            Maker.Checked = True
            ' Checking the box switches the client list from History names to clients from the
            ' Client table.
            Assert.Equal({"Bob Maker"}, C.Items.Cast(Of String))
            ' Saving a Maker client's program files it under the client.
            C.Text = "Bob Maker"
            F.Controls.Find("CmPractitioner", True)(0).Text = "Coach Kim"
            Through(Sub() CType(F.Controls.Find("PBSave", True)(0), Button).PerformClick(), Box())
            ' On save, the program was given the client's ClientId, 9.
            Assert.Equal(9, E.ClientId)
        Finally
            F.Dispose()
            Done()
        End Try
    End Sub
End Class
