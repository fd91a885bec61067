Imports System.Drawing.Printing

''' <summary>
''' What the printed program's reports share: the page header (logo, title, client, practitioner,
''' date), the page number, the comment and signature at the end, the margins, the student
''' watermark, and the program's exercises with their names, texts and pictures as FmPrint's
''' options print them. A report prints RowCount detail rows, each filled by FillRow.
''' </summary>
Public MustInherit Class CRptBase
    Inherits DataDynamics.ActiveReports.ActiveReport3
    ' Set late-bound by CRptSettings.GetReport. Without settings (the worksheet, the blank grid)
    ' the header is left to be filled in by hand.
    Public RptSettings As CRptSettings
    Public Exercises As CExercises

    Protected WithEvents PageHeader As New DataDynamics.ActiveReports.PageHeader
    Protected WithEvents Detail As New DataDynamics.ActiveReports.Detail
    Protected WithEvents ReportFooter As New DataDynamics.ActiveReports.ReportFooter
    Protected WithEvents PageFooter As New DataDynamics.ActiveReports.PageFooter
    Protected LbTitle As New DataDynamics.ActiveReports.Label
    Protected TxComment As New DataDynamics.ActiveReports.TextBox
    Protected LbSignature As New DataDynamics.ActiveReports.Label
    Private PicLogo As New DataDynamics.ActiveReports.Picture
    Private TxClient As New DataDynamics.ActiveReports.TextBox
    Private TxIssuedBy As New DataDynamics.ActiveReports.TextBox
    Private TxDate As New DataDynamics.ActiveReports.TextBox
    Private Line1 As New DataDynamics.ActiveReports.Line
    Private TxPage As New DataDynamics.ActiveReports.TextBox
    ''' <summary>The exercises to print, in program order; topics print through FmPrint.</summary>
    Protected Items As New List(Of CExercise)
    Protected Logo As System.Drawing.Image
    ''' <summary>Printable width, and height between the page header and footer, in inches.</summary>
    Protected PrintWidth, BodyHeight As Single
    Private Row As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader: widths that follow the printable width are set in ReportStart
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.PicLogo, Me.LbTitle, Me.TxClient, Me.TxIssuedBy, Me.TxDate, Me.Line1})
        Me.PageHeader.Height = 0.85!
        Me.PageHeader.Name = "PageHeader"
        Me.PicLogo.Left = 0.0! : Me.PicLogo.Top = 0.0! : Me.PicLogo.Width = 1.4! : Me.PicLogo.Height = 0.7!
        Me.PicLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.LbTitle.Left = 0.0! : Me.LbTitle.Top = 0.0! : Me.LbTitle.Height = 0.3!
        Me.LbTitle.Style = "font-size: 14pt; font-weight: bold; text-align: center"
        Me.LbTitle.Text = "Exercise Program"
        Me.TxClient.Left = 1.5! : Me.TxClient.Top = 0.35! : Me.TxClient.Width = 3.5! : Me.TxClient.Height = 0.2!
        Me.TxClient.CanGrow = False
        Me.TxIssuedBy.Left = 1.5! : Me.TxIssuedBy.Top = 0.55! : Me.TxIssuedBy.Width = 3.5! : Me.TxIssuedBy.Height = 0.2!
        Me.TxIssuedBy.CanGrow = False
        Me.TxDate.Top = 0.35! : Me.TxDate.Width = 2.0! : Me.TxDate.Height = 0.2!
        Me.TxDate.Style = "text-align: right"
        Me.TxDate.CanGrow = False
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 0.8! : Me.Line1.Y2 = 0.8!
        '
        'Detail: the report's own controls
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Name = "Detail"
        '
        'ReportFooter: the comment, then the signature line
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.TxComment, Me.LbSignature})
        Me.ReportFooter.Height = 0.95!
        Me.ReportFooter.Name = "ReportFooter"
        Me.TxComment.Left = 0.0! : Me.TxComment.Top = 0.05! : Me.TxComment.Height = 0.6!
        Me.TxComment.Style = "font-size: 9pt"
        Me.LbSignature.Left = 0.0! : Me.LbSignature.Top = 0.72! : Me.LbSignature.Width = 6.0! : Me.LbSignature.Height = 0.2!
        Me.LbSignature.Text = "Signature: ______________________________    Date: ____________"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.Add(Me.TxPage)
        Me.PageFooter.Height = 0.25!
        Me.PageFooter.Name = "PageFooter"
        Me.TxPage.Top = 0.05! : Me.TxPage.Width = 1.5! : Me.TxPage.Height = 0.2!
        Me.TxPage.Style = "font-size: 8pt; text-align: right"
        '
        'CRptBase
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Top = 0.25! : Me.PageSettings.Margins.Bottom = 0.25!
        Me.PageSettings.Margins.Left = 0.25! : Me.PageSettings.Margins.Right = 0.25!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter)
        Me.Sections.Add(Me.PageFooter)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>Lays out and fills what the report's own sections hold; the header is done.</summary>
    Protected MustOverride Sub Start()
    Protected MustOverride Function RowCount() As Integer
    Protected MustOverride Sub FillRow(ByVal R As Integer)

    Private Sub CRptBase_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim i As Short

        If RptSettings Is Nothing Then
            TxClient.Text = "Client: ______________________"
            TxIssuedBy.Text = "Issued by: ____________________"
            TxDate.Text = "Date: ____________"
            LbSignature.Visible = False
        Else
            RptSettings.GetMargins(New PrinterSettings, PageSettings)
            TxClient.Text = "Client: " & RptSettings.ClientName
            TxIssuedBy.Text = "Issued by: " & RptSettings.IssuedBy
            TxDate.Text = "Date: " & Format(Today, "short date")
            TxDate.Visible = Not RptSettings.NoDate
            Logo = RptSettings.GetLogoImage
            PicLogo.Image = Logo
            TxComment.Text = Trim(RptSettings.Comment)
            LbSignature.Visible = Not RptSettings.NoSignature
        End If
        If Exercises IsNot Nothing Then
            For i = 0 To Exercises.Count - 1
                If Exercises.IsExercise(i) Then
                    ' Names as chosen for printing. Texts keep each exercise's language (FmPrint's
                    ' language change leaves an exercise without a translation in its own).
                    Exercises.GetExercise(i).UseCommonName = RptSettings.Common
                    Items.Add(Exercises.GetExercise(i))
                End If
            Next
        End If

        PrintWidth = PageSettings.PaperWidth - PageSettings.Margins.Left - PageSettings.Margins.Right
        BodyHeight = PageSettings.PaperHeight - PageSettings.Margins.Top - PageSettings.Margins.Bottom - PageHeader.Height - PageFooter.Height
        LbTitle.Width = PrintWidth
        TxDate.Left = PrintWidth - TxDate.Width
        Line1.X2 = PrintWidth
        TxComment.Width = PrintWidth
        TxPage.Left = PrintWidth - TxPage.Width
        Start()
        ReportFooter.Visible = ReportFooter.Visible And (TxComment.Text <> "" Or LbSignature.Visible)
    End Sub

    Private Sub CRptBase_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        Row += 1
        eArgs.EOF = Row > RowCount()
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        FillRow(Row - 1)
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        TxPage.Text = "Page " & PageNumber
    End Sub

    Private Sub CRptBase_PageEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PageEnd
        ' PrintWatermark takes the page ByRef, and CurrentPage is set by the engine only.
        Dim Page As DataDynamics.ActiveReports.Document.Page = CurrentPage
        ' The student edition marks every printed page.
        If Security.Student Then Call If(RptSettings, New CRptSettings).PrintWatermark(Page)
    End Sub

    ''' <summary>The exercise's heading: its number when asked for, and its name unless names are off.</summary>
    Protected Function ExerciseTitle(ByVal Ex As CExercise) As String
        Dim S As String = ""
        If RptSettings.ExerciseNumbers Then S = "#" & Ex.Exercise_Counter & IIf(Ex.Exercise_Code = "U", "U", "") & " "
        If RptSettings.Titles Or RptSettings.Common Then S &= Ex.ExerciseName
        Return Trim(S)
    End Function

    ''' <summary>
    ''' The exercise's printed text as the text options choose: the instructions and special
    ''' instructions (where the layout has room for them), the sets and repetitions (blanks when
    ''' asked for), then the weight, hold, rest and rate.
    ''' </summary>
    Protected Function ExerciseText(ByVal Ex As CExercise, ByVal Instructions As Boolean) As String
        Dim Parts As New List(Of String), PWeight As Boolean = False
        If Instructions And RptSettings.PrintText Then
            ' Without text GetInstructions is only the bullet.
            If Len(Trim(Ex.GetInstructions)) > 2 Then Parts.Add(Ex.GetInstructions)
            Parts.Add(Ex.GetSpecialInstructions)
        End If
        If RptSettings.PrintSetsReps Then Parts.Add(Ex.GetPerformOnly(RptSettings.PrintBlanks, PWeight))
        If RptSettings.PrintUseEtc Then Parts.Add(Ex.GetUseOnly(RptSettings.PrintBlanks, PWeight))
        Parts.RemoveAll(Function(S) Len(S) = 0)
        Return Join(Parts.ToArray, IIf(Instructions, vbCrLf & vbCrLf, vbCrLf))
    End Function

    ''' <summary>
    ''' The exercise's picture: its alternate (colour) picture when those are asked for and it has
    ''' one, else its own; mirrored when pictures print at the right, so they face the text; with
    ''' the water line of an aquatic exercise drawn across it.
    ''' </summary>
    Protected Function ExercisePicture(ByVal Ex As CExercise) As System.Drawing.Image
        Dim Img As System.Drawing.Image = Nothing
        If RptSettings.ColorPics AndAlso Ex.HasColorPics Then Img = Ex.GetColorImage(0, RptSettings.PicRight)
        If Img Is Nothing And Len(Ex.Picture) > 0 Then
            Img = GetImage(PicPath & Ex.Picture)
            If Img IsNot Nothing And RptSettings.PicRight Then Img.RotateFlip(RotateFlipType.RotateNoneFlipX)
        End If
        If Img IsNot Nothing And Ex.AquaLine >= 0 Then
            ' AquaLine is the water level in percent of the picture's height from the top.
            Img = New Bitmap(Img)
            Using G As Graphics = Graphics.FromImage(Img)
                Using Pn As New Pen(System.Drawing.Color.Blue, Math.Max(2, Img.Height \ 100))
                    G.DrawLine(Pn, 0, Img.Height * Ex.AquaLine \ 100, Img.Width, Img.Height * Ex.AquaLine \ 100)
                End Using
            End Using
        End If
        Return Img
    End Function
End Class
