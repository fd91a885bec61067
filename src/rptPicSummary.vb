''' <summary>
''' The exercise summary with thumbnails (FmReport): each exercise the criteria in SQLQ select,
''' its first picture with its number and name, one exercise to a row with the name beside the
''' picture. rptPicSummary2 and rptPicSummary3 put two and three to a row, the name under each.
''' </summary>
Public Class rptPicSummary
    Inherits rptReportBase

    Dim WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private Line1 As DataDynamics.ActiveReports.Line
    Private PicExercise() As DataDynamics.ActiveReports.Picture
    Private TxName() As DataDynamics.ActiveReports.TextBox
    Private Columns As Integer
    Private DsSummary As CADORecordset

    Public Sub New()
        Me.New(1)
    End Sub

    ''' <summary>Columns exercises to a row.</summary>
    Protected Sub New(ByVal Columns As Integer)
        MyBase.New()
        Me.Columns = Columns
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim CellWidth As Single = 7.5! / Columns
        Dim PicWidth As Single = IIf(Columns = 1, 1.6!, CellWidth - 0.25!)
        Dim PicHeight As Single = PicWidth * 0.75!

        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Line1 = New DataDynamics.ActiveReports.Line
        ReDim Me.PicExercise(Columns - 1)
        ReDim Me.TxName(Columns - 1)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.Add(Me.Line1)
        Me.PageHeader.Height = 0.45!
        Me.LbTitle.Text = "Exercise Picture Summary"
        Me.Line1.X1 = 0.0! : Me.Line1.Y1 = 0.38! : Me.Line1.X2 = 7.5! : Me.Line1.Y2 = 0.38!
        '
        'Detail: a cell per column, a picture with the number and name beside it (one column) or under it
        '
        For i As Integer = 0 To Columns - 1
            Me.PicExercise(i) = New DataDynamics.ActiveReports.Picture
            Me.TxName(i) = New DataDynamics.ActiveReports.TextBox
            Me.PicExercise(i).Left = i * CellWidth : Me.PicExercise(i).Top = 0.1! : Me.PicExercise(i).Width = PicWidth : Me.PicExercise(i).Height = PicHeight
            Me.PicExercise(i).SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
            If Columns = 1 Then
                Me.TxName(i).Left = PicWidth + 0.2! : Me.TxName(i).Top = 0.1! : Me.TxName(i).Width = 7.5! - PicWidth - 0.2!
            Else
                Me.TxName(i).Left = i * CellWidth : Me.TxName(i).Top = PicHeight + 0.15! : Me.TxName(i).Width = PicWidth
            End If
            Me.TxName(i).Height = 0.4!
            Me.TxName(i).CanGrow = False
            Me.Detail.Controls.Add(Me.PicExercise(i))
            Me.Detail.Controls.Add(Me.TxName(i))
        Next
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = IIf(Columns = 1, PicHeight + 0.2!, PicHeight + 0.6!)
        Me.Detail.Name = "Detail"
        Me.Sections.Add(Me.Detail)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Private Sub rptPicSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Pictures are of exercises, so the protocol choice (rptType "P") lists exercises here too.
        DsSummary = OpenRecordset(SummarySQL(RptSettings.SQLQ, False))
    End Sub

    Private Sub rptPicSummary_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        ' The recordset opens on its first row and Detail_Format moves past each row's exercises.
        eArgs.EOF = DsSummary.EOF
    End Sub

    ''' <summary>Fills the row's cells with the next exercises; cells past the last one stay empty.</summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        For i As Integer = 0 To Columns - 1
            PicExercise(i).Image = Nothing
            TxName(i).Text = ""
            If Not DsSummary.EOF Then
                TxName(i).Text = ExerciseNumber(DsSummary) & "  " & ExerciseName(DsSummary, RptSettings.Common)
                If DBLen(DsSummary.Fields("Picture").Value) > 0 Then PicExercise(i).Image = GetImage(PicPath & DsSummary.Fields("Picture").Value & ".cmp")
                DsSummary.MoveNext()
            End If
        Next
    End Sub

    Private Sub rptPicSummary_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
        DsSummary.Close()
    End Sub
End Class
