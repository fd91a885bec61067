' Holds the print options and report choices for one client's exercise program, and builds them
' into a single ActiveReports document. Values read through GetReg fill the fields in GetDefaults,
' and GetLogo sets the logo name from a ListCode row. GetReport then runs each selected report in
' a fixed order and appends its pages to one combined document. Every report object gets this
' instance as RptSettings, so reports read these fields while they run, and most also get
' Exercises. ExportPDF writes that document to a file, and GetMargins and PrintWatermark adjust
' page layout for printing.
Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class CRptSettings
    Public ExerciseNumbers As Boolean = False
    Public PrintBlanks As Boolean = False
    Public NoDate As Boolean = False
    Public NoSignature As Boolean = False
    Public Titles As Boolean = True
    Public Common As Boolean = False
    Public ClientName As String = ""
    Public IssuedBy As String = ""
    Public PicRight As Boolean = False
    Public ColorPics As Boolean = False
    Public Pictures As Boolean = True
    Public StartDate As Date
    Public EndDate As Date
    Public SQLQ As String
    Public rptType As String
    ''' <summary>
    ''' Each rpt* Boolean selects one report for GetReport. There are 24 of them, and ResetReports
    ''' clears all 24 while HasReport tests all 24, so a new flag must be added in all four places.
    ''' </summary>
    Public rptActivity As Boolean = False
    Public rptExercises1 As Boolean = False
    Public rptExercises2 As Boolean = False
    Public rptExercises3 As Boolean = False
    Public rptExercises4 As Boolean = False
    Public rptExercises6 As Boolean = False
    Public rptExercises9 As Boolean = False
    Public rptExercises12 As Boolean = False
    Public rptExercises40 As Boolean = False
    Public rptAerobics As Boolean = False
    Public rptDateGrid As Boolean = False
    Public rptChartPic As Boolean = False
    Public rptChart As Boolean = False
    Public rptGrid As Boolean = False
    Public rptGridBPM As Boolean = False
    Public rptGridBlank As Boolean = False
    Public rptSite As Boolean = False
    Public rptCover As Boolean = False
    Public rptClientHistory As Boolean = False
    Public rptSummary As Boolean = False
    Public rptPicSummary As Boolean = False
    Public rptPicSummary2 As Boolean = False
    Public rptPicSummary3 As Boolean = False
    Public rptFrequency As Boolean = False
    ''' <summary>
    ''' Passed to most reports and used by ExportPDF for topics. It must be assigned before
    ''' ExportPDF runs, because HasTopic is called on it in every branch.
    ''' </summary>
    Public Exercises As CExercises
    Public LanguageCode As Short = 0
    Public Logo As String
    Public GridStart As Date
    Public GridDays As Short
    Public Comment As String = ""
    Public ChartComment As String = ""
    Public ExportFlag As Boolean = False
    Public PrintText As Boolean = True
    Public PrintSetsReps As Boolean = True
    Public PrintUseEtc As Boolean = True
    Public UserId As String = ""
    ''' <summary>
    ''' Four arrays sized alike, each with 16 slots indexed 0 to 15.
    ''' </summary>
    Public Items(15) As String
    Public Quantity(15) As Short
    Public Amount(15) As Double
    Public Color(15) As String
    Public ItemLength As Short = 0
    Public FacilityName As String = ""

    ''' <summary>
    ''' Runs one report late-bound through Object and copies its pages into rptCombined starting at
    ''' Page. Page is ByRef, so it ends one past the last inserted page and the next report follows
    ''' on. For example, a two-page cover goes in at 0 and 1, and Page becomes 2. If Run throws, the
    ''' message goes to debug output and nothing is inserted. Page stays unchanged, so the combined
    ''' document just lacks that report.
    ''' </summary>
    Private Sub InsertPages(ByRef Page As Short, ByRef rptCombined As ActiveReport3, ByRef rpt As Object)
        Try
            rpt.run(False)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Exit Sub
        End Try

        For i As Integer = 0 To rpt.Document.Pages.Count - 1
            rptCombined.Document.Pages.Insert(Page, rpt.Document.Pages(i))
            Page += 1
        Next i
    End Sub

    ''' <summary>
    ''' The page order is fixed by the order of the If blocks below, not by the order in which flags
    ''' were set. Reordering these blocks reorders the printed program.
    ''' </summary>
    Public Function GetReport() As ActiveReport3
        Dim rpt As Object
        Dim Page As Short = 0
        Dim rptCombined As ActiveReport3 = New ActiveReport3

        If rptCover = True Then
            rpt = New rptCover
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If

        If rptExercises1 = True Then
            rpt = New rptExercises1
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises2 = True Then
            rpt = New rptExercises2
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises3 = True Then
            rpt = New rptExercises3
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises4 = True Then
            rpt = New rptExercises4
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises6 = True Then
            rpt = New rptExercises6
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises9 = True Then
            rpt = New rptExercises9
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises12 = True Then
            rpt = New rptExercises12
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptExercises40 = True Then
            rpt = New rptExercises40
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptAerobics = True Then
            rpt = New rptAerobics
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptGrid = True Then
            rpt = New rptGrid
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        ' Uses the same rptGrid class as the block above, with BPM set to True on the new
        ' instance.
        If rptGridBPM = True Then
            rpt = New rptGrid
            rpt.BPM = True
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptClientHistory = True Then
            rpt = New rptClientHistory
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptSummary = True Then
            rpt = New rptSummary
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptPicSummary = True Then
            rpt = New rptPicSummary
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptPicSummary2 = True Then
            rpt = New rptPicSummary2
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptPicSummary3 = True Then
            rpt = New rptPicSummary3
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptDateGrid = True Then
            rpt = New rptDateGrid
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptActivity = True Then
            rpt = New rptActivity
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If
        ' rptChartPic and rptChart both use the rptChart class. The picture version runs with
        ' Pictures as it stands.
        If rptChartPic = True Then
            rpt = New rptChart
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptChart = True Then
            rpt = New rptChart
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            ' rpt.rptSettings is this same object, since late binding ignores case. Pictures is
            ' therefore switched off on the shared settings only while this report runs, then
            ' restored. InsertPages catches run failures, so the restore line is always reached.
            Dim pics As Boolean = Pictures
            rpt.rptSettings.Pictures = False
            InsertPages(Page, rptCombined, rpt)
            Pictures = pics
        End If
        If rptSite = True Then
            rpt = New rptSite
            rpt.RptSettings = Me
            rpt.Exercises = Exercises
            InsertPages(Page, rptCombined, rpt)
        End If
        ' The blank grid is given neither settings nor exercises.
        If rptGridBlank = True Then
            rpt = New rptGridBlank
            InsertPages(Page, rptCombined, rpt)
        End If
        If rptFrequency = True Then
            rpt = New rptExerciseFrequency
            rpt.RptSettings = Me
            InsertPages(Page, rptCombined, rpt)
        End If

        rptCombined.Document.Name = "Exercise Program for " & ClientName

        Return rptCombined
    End Function
    ''' <summary>
    ''' Takes the first ListCode 30 row whose Description starts with S. Single quotes in S are
    ''' doubled so the text stays inside the SQL string literal.
    ''' </summary>
    Public Sub GetLogo(ByVal S As String)
        Dim RS As CADORecordset
        Dim SQL, Desc As String
        SQL = "Select Description from ListCode where ListCode = 30 and Description like '"
        SQL = SQL & Replace(S, "'", "''") & "%'"
        RS = New CADORecordset

        RS.Open(SQL, DB, "", False)

        ' With no matching row, Logo is cleared, which GetLogoImage then uses as an empty file
        ' name.
        If RS.EOF() Then
            'Default program logo does not exist.
            Logo = ""
        Else
            Desc = RS.Fields("Description").Value
            ' InStr is 1-based and Substring is 0-based, so this keeps the text after the first
            ' "|". For "Main|logo.bmp", InStr gives 5 and Substring(5) gives "logo.bmp". With no
            ' "|", InStr gives 0 and the whole Description is kept.
            Logo = Desc.Substring(InStr(Desc, "|"))
            ' Only a missing dot adds ".cmp". Any name with a dot keeps its own extension.
            If Not Logo.Contains(".") Then 'If there isn't an extension.
                Logo += ".cmp"
            End If
        End If

        RS.Close()
    End Sub
    ''' <summary>
    ''' When the Physio value is "True", the image comes from the FacLogoPath path. Otherwise it
    ''' comes from PicPath plus Logo.
    ''' </summary>
    Public Function GetLogoImage() As Drawing.Image
        Dim pic As New LEADTools.Codecs.RasterCodecs
        Dim S As String
        Dim img As LEADTools.RasterImage
        Try
            S = GetReg("Physio", "False")
            If S = "True" Then
                img = pic.Load(GetReg("FacLogoPath", ""))
            Else
                img = pic.Load(PicPath & Logo)
            End If
        Catch
            S = GetSetting("Management Maker", "ManagementMaker", "PicPath", "")
            If System.IO.File.Exists(S & Logo) Then
                ' The file is copied into PicPath only when no file of that name is there already,
                ' so an existing copy is never overwritten.
                If Not System.IO.File.Exists(PicPath & Logo) Then System.IO.File.Copy(S & Logo, PicPath & Logo)
                Try
                    img = pic.Load(PicPath & Logo)
                Catch ex As Exception
                    GetLogoImage = Nothing
                    Exit Function
                End Try
            Else
                GetLogoImage = Nothing
                Exit Function
            End If
        End Try
        ' Turns the LEADTools raster image into a System.Drawing image for the reports.
        GetLogoImage = img.ConvertToGdiPlusImage
    End Function
    ''' <summary>
    ''' Flags here are only ever set to True, never cleared, so flags already set stay set. Call
    ''' ResetReports first to get exactly the stored defaults. With nothing stored, the three
    ''' settings that default to "True" select rptExercises3, rptDateGrid and rptChartPic.
    ''' </summary>
    Public Sub GetDefaults()
        Dim SQL As String
        Dim RS As CADORecordset
        RS = New CADORecordset

        If GetReg("NoDate", "False") = "True" Then NoDate = True
        If GetReg("NoSignature", "False") = "True" Then NoSignature = True
        If GetReg("RExercise1", "False") = "True" Then rptExercises1 = True
        If GetReg("RExercise2", "False") = "True" Then rptExercises2 = True
        If GetReg("RExercise3", "True") = "True" Then rptExercises3 = True
        If GetReg("RExercise4", "False") = "True" Then rptExercises4 = True
        If GetReg("RExercise6", "False") = "True" Then rptExercises6 = True
        If GetReg("RExercise9", "False") = "True" Then rptExercises9 = True
        If GetReg("RExercise12", "False") = "True" Then rptExercises12 = True
        ' The stored key is RExercise24, but it sets rptExercises40.
        If GetReg("RExercise24", "False") = "True" Then rptExercises40 = True
        If GetReg("RAerobics", "False") = "True" Then rptAerobics = True
        If GetReg("RDateGrid", "True") = "True" Then rptDateGrid = True
        If GetReg("RChartPic", "True") = "True" Then rptChartPic = True
        If GetReg("RChart", "False") = "True" Then rptChart = True
        If GetReg("RWorkout", "False") = "True" Then rptGrid = True
        If GetReg("RWorkoutBPM", "False") = "True" Then rptGridBPM = True
        If GetReg("RWorkoutBlank", "False") = "True" Then rptGridBlank = True
        If GetReg("RSite", "False") = "True" Then rptSite = True
        If GetReg("RCover", "False") = "True" Then rptCover = True
        ' Unlike the lines around it, this sets PicRight both ways: it is the inverse of the
        ' PicLeft setting.
        If GetReg("PicLeft", "False") = "True" Then PicRight = False Else PicRight = True
        If GetReg("Security.Titles", "True") = "True" Then Titles = True
        ' The stored text is converted to Boolean rather than compared with "True", so numeric
        ' text such as "1" also counts as true.
        If GetReg("PicColor", "False") Then ColorPics = True
        If GetReg("GlobalCommon", "False") = "True" Then Common = True
        If GetReg("ExerciseNum", "False") = "True" Then ExerciseNumbers = True

        ' Formatting to a short date and assigning back to a Date drops the time of day. A
        ' DateGridStart of "-1" gives yesterday at midnight.
        GridStart = Format(DateAdd(DateInterval.Day, CInt(GetReg("DateGridStart", "0")), Now), "short date")
        GridDays = CInt(GetReg("DateGridDays", "14"))

        ' The Description of the default logo row is passed back to GetLogo as a prefix, so
        ' GetLogo re-reads it and keeps the part after "|".
        SQL = "Select Description, Default from ListCode where ListCode = 30 and Default = True"
        RS.Open(SQL, DB, "", False)
        If Not RS.EOF Then GetLogo(RS.Fields("Description").Value)
        RS.Close()
    End Sub
    ''' <summary>
    ''' Each margin becomes the larger of the printer-derived value and the stored setting, so the
    ''' stored margins can widen the printer's limits but never narrow them.
    ''' </summary>
    Public Sub GetMargins(ByRef P As PrinterSettings, ByRef PS As DataDynamics.ActiveReports.PageSettings)
        Dim hdc As IntPtr
        Dim offX As Single
        Dim offY As Single
        Dim top As Single
        Dim bottom As Single
        Dim left As Single
        Dim right As Single
        Dim width, height, phorz, pvert As Single

        ' Any failure while querying the printer falls back to 0.25 for all four printer values.
        Try
            hdc = CreateDC("WINSPOOL", P.PrinterName, Nothing, IntPtr.Zero)
            GetHardMargins(hdc, offX, offY, phorz, pvert)
            DeleteDC(hdc)
        Catch ex As Exception
            offY = 0.25
            pvert = 0.25
            offX = 0.25
            phorz = 0.25
        End Try

        ' If any stored margin fails to convert, all four margins revert to 0.25, including those
        ' already read.
        Try
            top = CSng(GetReg("TopMargin", ".25"))
            bottom = CSng(GetReg("BottomMargin", ".25"))
            left = CSng(GetReg("LeftMargin", ".25"))
            right = CSng(GetReg("RightMargin", ".25"))
        Catch
            top = 0.25
            bottom = 0.25
            left = 0.25
            right = 0.25
        End Try

        ' PaperSize reports hundredths of an inch, so this gives inches. Letter paper at 850 by
        ' 1100 becomes 8.5 by 11.
        width = P.DefaultPageSettings.PaperSize.Width * 0.01
        height = P.DefaultPageSettings.PaperSize.Height * 0.01

        PS.Margins.Top = CSng(IIf(offY > top, offY, top))
        ' Bottom and right are measured back from the paper edge. With an 11 inch page, pvert of
        ' 10.8 and a BottomMargin of .25, height minus pvert is 0.2, so 0.25 is used.
        PS.Margins.Bottom = CSng(IIf(height - pvert > bottom, height - pvert, bottom))
        PS.Margins.Left = CSng(IIf(offX > left, offX, left))
        PS.Margins.Right = CSng(IIf(width - phorz > right, width - phorz, right))

    End Sub
    ''' <summary>
    ''' Draws three outlined copies of the text diagonally across the whole page. It works on a
    ''' bitmap at 100 pixels per inch, which is later stretched to the page size.
    ''' </summary>
    Public Sub PrintWatermark(ByRef CP As DataDynamics.ActiveReports.Document.Page)
        Dim bmp As System.Drawing.Bitmap
        Dim g As System.Drawing.Graphics
        Dim p As New System.Drawing.Drawing2D.GraphicsPath
        Dim i As Integer = 0

        Dim ff As New FontFamily("Arial")
        ' The loop runs for i from 0 to 2, placing lines at y 250, 500 and 750 with an em size of
        ' 100 and style 0, which is Regular.
        Do Until i > 2
            p.AddString("Student Use Only", ff, 0, 100, New Point(1, (i + 1) * 250), StringFormat.GenericTypographic)
            i += 1
        Loop
        ff.Dispose()

        If CP.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape Then
            bmp = New System.Drawing.Bitmap(1100, 850)
            bmp.MakeTransparent()
            g = Drawing.Graphics.FromImage(bmp)
            ' RotateTransform below is prepended, so points are rotated by -45 degrees first and
            ' then shifted by these offsets. The offsets differ by orientation so the rotated
            ' lines stay on the page.
            g.TranslateTransform(-150, 250)

        Else
            bmp = New System.Drawing.Bitmap(850, 1100)
            bmp.MakeTransparent()
            g = Drawing.Graphics.FromImage(bmp)
            g.TranslateTransform(-250, 450)
        End If

        g.RotateTransform(-45)
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim Pn As New System.Drawing.Pen(System.Drawing.Color.Gray, 1)
        ' DrawPath strokes only the outlines with a one-pixel gray pen, so the text is not filled
        ' and page content behind it stays readable.
        g.DrawPath(Pn, p)
        Pn.Dispose()
        g.Dispose()
        p.Dispose()

        If CP.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape Then
            ' The bitmap is drawn from the top-left corner and stretched to 11 by 8.5 inches or
            ' 8.5 by 11, matching its 1100 by 850 or 850 by 1100 pixels.
            CP.DrawImage(bmp, 0, 0, 11, 8.5)
        Else
            CP.DrawImage(bmp, 0, 0, 8.5, 11)
        End If
    End Sub
    ''' <summary>
    ''' Clears only the report selections. Print options, dates and the logo stay as they are.
    ''' </summary>
    Public Sub ResetReports()
        rptExercises1 = False
        rptExercises2 = False
        rptExercises3 = False
        rptExercises4 = False
        rptExercises6 = False
        rptExercises9 = False
        rptExercises12 = False
        rptExercises40 = False
        rptAerobics = False
        rptDateGrid = False
        rptChartPic = False
        rptChart = False
        rptGrid = False
        rptGridBPM = False
        rptGridBlank = False
        rptSite = False
        rptCover = False
        rptClientHistory = False
        rptSummary = False
        rptPicSummary = False
        rptPicSummary2 = False
        rptPicSummary3 = False
        rptFrequency = False
        rptActivity = False
    End Sub
    ''' <summary>
    ''' True when at least one of the 24 report flags is set. ExportPDF uses it to decide whether a
    ''' report document is built at all.
    ''' </summary>
    Public Function HasReport() As Boolean
        If rptExercises1 Or rptExercises2 Or rptExercises3 Or rptExercises4 Or rptExercises6 Or rptExercises9 Or _
            rptExercises12 Or rptExercises40 Or rptAerobics Or rptDateGrid Or rptChartPic Or rptChart Or rptGrid Or _
            rptGridBPM Or rptGridBlank Or rptSite Or rptCover Or rptClientHistory Or rptSummary Or rptPicSummary Or _
            rptPicSummary2 Or rptPicSummary3 Or rptFrequency Or rptActivity Then Return True Else Return False

    End Function

    ''' <summary>
    ''' Writes the chosen reports to FileName as a PDF, with the education topics after them; a
    ''' program of topics only is made of the topics alone. Returns the topics' own file, written
    ''' beside FileName to be merged, or "" when there is none.
    ''' </summary>
    Public Function ExportPDF(ByVal FileName As String, ByRef TX As TXTextControl.TextControl) As String
        Dim FilePDFTopic As String = ""

        If HasReport() Then
            Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
            ' The combined report is rebuilt from the current flags on every call.
            pdf.Export(GetReport().Document, FileName)
            If Exercises.HasTopic() Then
                ' Drops the last four characters, meant to be ".pdf", and adds "Topic.pdf". For
                ' example, "prog.pdf" becomes "progTopic.pdf".
                FilePDFTopic = FileName.Substring(0, FileName.Length - 4) & "Topic.pdf"
                Exercises.ExportTopics(FilePDFTopic, False, TX)
                ' Both PDFs are read whole into memory and the merged bytes overwrite FileName.
                ' The topic file stays on disk, and its name is what this function returns.
                Dim fileList As New List(Of Byte())
                fileList.Add(IO.File.ReadAllBytes(FileName))
                fileList.Add(IO.File.ReadAllBytes(FilePDFTopic))
                IO.File.WriteAllBytes(FileName, CPdfMerger.MergeFiles(fileList))
            End If
        ElseIf Exercises.HasTopic() Then
            Exercises.ExportTopics(FileName, False, TX)
        End If
        Return FilePDFTopic
    End Function

End Class
