''' <summary>
''' The worksheet: numbered lines to write exercise numbers on, with their sets, repetitions and
''' weight, for entering later through FmNumbers. Run without settings or exercises.
''' </summary>
Public Class rptWorksheet
    Inherits CRptTable

    Protected Overrides Sub Start()
        LbTitle.Text = "Exercise Worksheet"
        Headings.AddRange(New String() {"", "Exercise #", "Sets", "Reps", "Weight", "Notes"})
        Widths.AddRange(New Single() {0.4!, 1.2!, 0.6!, 0.6!, 0.8!, 3.4!})
        AddColumns(0.0!, 0.35!, True)
    End Sub

    Protected Overrides Function RowCount() As Integer
        Return 25
    End Function

    Protected Overrides Function RowTexts(ByVal R As Integer) As String()
        Return New String() {R + 1}
    End Function
End Class
