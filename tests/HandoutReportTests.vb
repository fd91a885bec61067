Imports System.Reflection
Imports DataDynamics.ActiveReports.Document

' The printed program (CRptSettings.GetReport and the rpt* handouts, grids, charts and forms) run
' on a test database with two exercises; what the pages draw is read back from the stand-in's pages.
Public Class HandoutReportTests

    ''' <summary>A fresh database with a wall squat (with a picture) and a band row, both in the program.</summary>
    Private Function TwoExercises() As CRptSettings
        Fresh()
        PopulateGlobalLists()
        ' Exercise 101 gets special instructions, a hold and a common name, while 102 gets none of
        ' these, so each assertion can tell which exercise's options a report printed.
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, CommonName, Update_Date) Values (101, 'E', 'Wall Squat', 'Wall Sit', #1/2/2020#)")
        DC.Execute("Insert into Exercise (Exercise_Counter, Exercise_Code, Exercise_Description, Update_Date) Values (102, 'E', 'Band Row', #1/2/2020#)")
        ' The tests expect 101's sets, repetitions and times codes to print as "2 sets of 10
        ' repetitions, once a day" and 102's as "3 sets of 12 repetitions, twice a day".
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Exercise_Special_Instructions, Sets, Repetitions, Repetition_Code, Times_Code, Weight_Code, Hold, Hold_Code, Update_Date) Values (101, 'E', 0, 'Stand with your back against the wall.', 'Keep knees behind toes.', 2, 10, 3, 1, 0, 5, 1, #1/2/2020#)")
        DC.Execute("Insert into Exercise_Text (Exercise_Counter, Exercise_Code, Language_Code, Exercise_Text, Sets, Repetitions, Repetition_Code, Times_Code, Weight_Code, Update_Date) Values (102, 'E', 0, 'Pull the band to your chest.', 3, 12, 3, 2, 2, #1/2/2020#)")
        ' Only exercise 101 has a Picture row, so the handout page and the chart copy that draw
        ' pictures are each expected to count exactly one.
        DC.Execute("Insert into Picture (Exercise_Counter, Exercise_Code, Picture_Seq, Picture, Alignment) Values (101, 'E', 0, 'Ex0018as', 'S')")

        Dim Settings As New CRptSettings
        Settings.Exercises = New CExercises
        ' The exercises are added in this order, and the one-a-page handout prints them in the
        ' same order: Wall Squat on page 0, Band Row on page 1.
        Settings.Exercises.AddExercise(101, "E")
        Settings.Exercises.AddExercise(102, "E")
        Settings.Exercises.GetFromDB(False)
        ' The page assertions look for these four strings: client and issuer in headers and on the
        ' cover, the comment on handouts and the site copy, and the chart comment only on the
        ' chart copy.
        Settings.ClientName = "Ann Client"
        Settings.IssuedBy = "Dr. Lee"
        Settings.Comment = "Call if it hurts."
        Settings.ChartComment = "Tolerated well."
        Return Settings
    End Function

    ''' <summary>The texts a page draws, one a line, and how many pictures it draws.</summary>
    Private Function Drawn(ByVal P As Page, Optional ByRef Pictures As Integer = 0) As String
        Dim S As String = ""
        ' Pictures is reset on every call, so a caller that reuses one counter across pages gets
        ' the count for the current page only.
        Pictures = 0
        ' The page's drawn items are held in the non-public Items field and read by reflection;
        ' any item that is neither an ImageItem nor a TextItem, such as a line or a box, is
        ' skipped.
        For Each Item As Object In P.GetType.GetField("Items", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(P)
            If Item.GetType.Name = "ImageItem" Then Pictures += 1
            ' Each text gets a trailing vbLf, so a test can match neighbouring items joined with
            ' vbLf. A vbCrLf inside a single text item, as in the date grid headings, is kept as
            ' it is.
            If Item.GetType.Name = "TextItem" Then S &= Item.GetType.GetField("Text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Item) & vbLf
        Next
        Return S
    End Function

    ''' <summary>The pages CRptSettings.GetReport combines, Count of them.</summary>
    Private Function Printed(ByVal Settings As CRptSettings, ByVal Count As Integer) As PagesCollection
        ' The page count is checked here, so a wrong number of pages fails with a count message
        ' before any Pages(i) index is used.
        Printed = Settings.GetReport.Document.Pages
        Assert.Equal(Count, Printed.Count)
    End Function

    ''' <summary>
    ''' Each part is asserted on its own, so a failure names the first missing part. Order is
    ''' checked only inside a part that joins items with vbLf.
    ''' </summary>
    Private Sub Holds(ByVal Text As String, ByVal ParamArray Parts() As String)
        For Each Part As String In Parts
            Assert.Contains(Part, Text)
        Next
    End Sub

    Private Sub Lacks(ByVal Text As String, ByVal ParamArray Parts() As String)
        For Each Part As String In Parts
            Assert.DoesNotContain(Part, Text)
        Next
    End Sub

    <Fact>
    Public Sub HandoutsPrintEachExerciseWithPictureAndTexts()
        Dim Settings As CRptSettings = TwoExercises()
        ' Three layouts give four pages: two of one exercise each, one page of four and one page
        ' of twelve.
        Settings.rptExercises1 = True : Settings.rptExercises4 = True : Settings.rptExercises12 = True
        ' One exercise a page, then both on one page of four, then on one page of twelve.
        Dim Pages As PagesCollection = Printed(Settings, 4), Pics As Integer
        ' Pages(2) is the page of four, which holds both exercises together with the comment, the
        ' caution and the signature line.
        Dim Four As String = Drawn(Pages(2), Pics)
        Assert.Equal(1, Pics)
        Holds(Four, "Exercise Program", "Client: Ann Client", "Issued by: Dr. Lee", "Wall Squat", "Stand with your back against the wall.", "Keep knees behind toes.", _
              "Perform 2 sets of 10 repetitions, once a day.", "Hold 5 seconds.", "Band Row", "Perform 3 sets of 12 repetitions, twice a day.", "Use elastic band.", "Call if it hurts.", "Caution: User must wear", "Signature:")
        Assert.Contains("Wall Squat", Drawn(Pages(0)))
        Assert.DoesNotContain("Band Row", Drawn(Pages(0)))
        Assert.Contains("Band Row", Drawn(Pages(1)))
        ' Twelve a page prints without the instructions.
        Holds(Drawn(Pages(3)), "Perform 2 sets of 10 repetitions, once a day.")
        ' The twelve-a-page layout keeps the sets sentence but drops the instruction text.
        Lacks(Drawn(Pages(3)), "against the wall")
    End Sub

    <Fact>
    Public Sub TextOptionsChooseNamesBlanksAndSignature()
        Dim Settings As CRptSettings = TwoExercises()
        ' ExerciseNumbers puts "#" and the counter before each name. Common uses the common name
        ' where one exists: 101 prints as "Wall Sit", and 102, which has none, stays "Band Row".
        Settings.rptExercises3 = True : Settings.ExerciseNumbers = True : Settings.Common = True
        ' PrintBlanks swaps the numbers for underscores. The other three options remove the
        ' signature, the date and the instruction text, and both exercises still fit on one page.
        Settings.PrintBlanks = True : Settings.NoSignature = True : Settings.NoDate = True : Settings.PrintText = False
        Dim Page As String = Drawn(Printed(Settings, 1)(0))

        Holds(Page, "#101 Wall Sit", "#102 Band Row", "Perform _____ sets of _____ repetitions in _______________.")
        Lacks(Page, "against the wall", "Signature:", "Date:")
    End Sub

    <Fact>
    Public Sub GridsAndChartsListTheExercisesInGetReportsOrder()
        Dim Settings As CRptSettings = TwoExercises()
        Settings.rptGridBPM = True : Settings.rptDateGrid = True : Settings.rptChartPic = True : Settings.rptChart = True
        Settings.GridStart = New Date(2020, 3, 2) : Settings.GridDays = 7
        ' The grid with BPM asks for the heart rate (FmGridBPM): age 40 at 80% is 144.
        Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms
                                   If TypeOf F Is FmGridBPM Then T.Stop() : F.Controls.Find("EnAge", True)(0).Text = "40" : CType(F.Controls.Find("PBOk", True)(0), Button).PerformClick() : Exit For
                               Next
                           End Sub
        T.Start()
        Dim Pages As PagesCollection = Printed(Settings, 4), Pics As Integer
        T.Dispose()
        ' Joining with vbLf checks the order within a row: name, sets, repetitions, and for Band
        ' Row the equipment text and then the heart rate.
        Holds(Drawn(Pages(0)), "Workout Grid", "BPM", "Wall Squat" & vbLf & "2" & vbLf & "10", "Band Row" & vbLf & "3" & vbLf & "12" & vbLf & "elastic band" & vbLf & "144 BPM")
        Dim Dates As String = Drawn(Pages(1))
        ' The seven days from GridStart run from a Monday to a Sunday, so the eighth date must not
        ' appear.
        Holds(Dates, "Date Grid", "Mon" & vbCrLf & "3/2", "Sun" & vbCrLf & "3/8", "Band Row" & vbLf & "3 x 12")
        Assert.DoesNotContain("3/9", Dates)
        ' The chart copy with pictures, then without.
        Holds(Drawn(Pages(2), Pics), "Chart Copy", "Perform 3 sets of 12 repetitions, twice a day.", "Tolerated well.")
        ' Drawn resets Pics on each call, so the same variable reads 1 for the chart with pictures
        ' and 0 for the chart without.
        Assert.Equal(1, Pics)
        Assert.Contains("Wall Squat", Drawn(Pages(3), Pics))
        Assert.Equal(0, Pics)
    End Sub

    <Fact>
    Public Sub CoverSiteAndBlankFormsAndTheWorksheet()
        Dim Settings As CRptSettings = TwoExercises()
        Settings.rptCover = True : Settings.rptSite = True : Settings.rptGridBlank = True
        Dim Pages As PagesCollection = Printed(Settings, 3)
        ' On the cover, each label and its value form one text item split by vbCrLf.
        Holds(Drawn(Pages(0)), "Prepared for" & vbCrLf & "Ann Client", "Prepared by" & vbCrLf & "Dr. Lee")
        Holds(Drawn(Pages(1)), "Site Copy", "Band Row", "Call if it hurts.")
        ' The blank grid has no settings: its header is left to be filled in.
        Dim Blank As String = Drawn(Pages(2))
        Assert.Contains("Client: ____", Blank)
        Assert.DoesNotContain("Wall Squat", Blank)

        ' The student edition marks every page; the worksheet draws no picture of its own.
        Security.Student = True
        Dim Pics As Integer
        Dim Sheet As New rptWorksheet
        Sheet.Run()
        Dim Text As String = Drawn(Sheet.Document.Pages(0), Pics)
        Security.Student = False
        ' The vbLf on both sides makes "25" a whole text item rather than part of a longer text.
        Holds(Text, "Exercise Worksheet", vbLf & "25" & vbLf)
        Assert.Equal(1, Pics)
    End Sub
End Class
