''' <summary>
''' The workout grid: each exercise with its sets, repetitions and weight, and five columns to log
''' workouts in; with BPM on, a column for the heart rate reached (in beats per minute).
''' </summary>
Public Class rptGrid
    Inherits CRptTable
    ' Set late-bound by CRptSettings.GetReport for the "Workout Grid w/BPM".
    Public BPM As Boolean = False
    ' The heart rate to work at ("144 BPM"), asked for (FmGridBPM) when the grid with BPM is made.
    Private Rate As String = ""

    Protected Overrides Sub Start()
        LbTitle.Text = "Workout Grid"
        Headings.AddRange(New String() {"Exercise", "Sets", "Reps", "Weight", "BPM", "Date:", "Date:", "Date:", "Date:", "Date:"})
        Widths.AddRange(New Single() {2.6!, 0.45!, 0.45!, 0.8!, 0.5!, 0.65!, 0.65!, 0.65!, 0.65!, 0.65!})
        If Not BPM Then
            Headings.RemoveAt(4)
            Widths.RemoveAt(4)
        Else
            Dim F As New FmGridBPM
            F.ClientName = RptSettings.ClientName
            F.ShowDialog()
            Rate = "" & F.Answer
        End If
        AddColumns(0.0!, 0.4!, True)
    End Sub

    Protected Overrides Function RowTexts(ByVal R As Integer) As String()
        Dim Ex As CExercise = Items(R)
        ' Blank printing leaves the sets, repetitions and weight to be written in.
        If RptSettings.PrintBlanks Then Return New String() {ExerciseTitle(Ex)}
        Return New String() {ExerciseTitle(Ex), Ex.Sets, Ex.Repetitions, Trim(Ex.Weight & " " & Ex.Weight_Units), Rate}
    End Function
End Class
