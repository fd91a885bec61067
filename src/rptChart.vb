''' <summary>
''' The chart copy, for the client's record: each exercise with its picture (unless printed without
''' pictures), its heading and its sets, repetitions and use, then the daily notes.
''' </summary>
Public Class rptChart
    Inherits CRptTable
    Private PicExercise As New DataDynamics.ActiveReports.Picture

    ''' <summary>CRptSettings turns Pictures off for the chart copy without pictures.</summary>
    Protected Overridable ReadOnly Property WithPictures() As Boolean
        Get
            Return RptSettings.Pictures
        End Get
    End Property

    Protected Overrides Sub Start()
        LbTitle.Text = "Chart Copy"
        TxComment.Text = Trim(RptSettings.ChartComment)
        PicExercise.Visible = WithPictures
        PicExercise.Left = 0.0! : PicExercise.Top = 0.05! : PicExercise.Width = 0.9! : PicExercise.Height = 0.9!
        PicExercise.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Detail.Controls.Add(PicExercise)
        Headings.AddRange(New String() {"Exercise", "Program"})
        Widths.AddRange(New Single() {2.0!, 4.0!})
        AddColumns(IIf(WithPictures, 1.0!, 0.0!), IIf(WithPictures, 1.0!, 0.5!), False)
    End Sub

    Protected Overrides Function RowTexts(ByVal R As Integer) As String()
        Return New String() {ExerciseTitle(Items(R)), ExerciseText(Items(R), False)}
    End Function

    Protected Overrides Sub FillRow(ByVal R As Integer)
        MyBase.FillRow(R)
        If WithPictures Then PicExercise.Image = ExercisePicture(Items(R))
    End Sub
End Class
