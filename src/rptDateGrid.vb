''' <summary>
''' The date grid: each exercise with its sets and repetitions, and a box for each of GridDays days
''' from GridStart to tick when it is done.
''' </summary>
Public Class rptDateGrid
    Inherits CRptTable

    Protected Overrides Sub Start()
        LbTitle.Text = "Date Grid"
        Headings.AddRange(New String() {"Exercise", "Sets x Reps"})
        Widths.AddRange(New Single() {2.2!, 0.6!})
        For i As Integer = 0 To RptSettings.GridDays - 1
            Headings.Add(Format(RptSettings.GridStart.AddDays(i), "ddd" & vbCrLf & "M/d"))
            Widths.Add(0.35!)
        Next
        AddColumns(0.0!, 0.4!, True)
    End Sub

    Protected Overrides Function RowTexts(ByVal R As Integer) As String()
        If RptSettings.PrintBlanks Then Return New String() {ExerciseTitle(Items(R))}
        Return New String() {ExerciseTitle(Items(R)), Items(R).Sets & " x " & Items(R).Repetitions}
    End Function
End Class
