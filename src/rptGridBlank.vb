''' <summary>The blank workout grid: the workout grid's columns over empty rows, to fill in by hand.</summary>
Public Class rptGridBlank
    Inherits rptGrid

    Protected Overrides Function RowCount() As Integer
        Return 20
    End Function

    Protected Overrides Function RowTexts(ByVal R As Integer) As String()
        Return New String() {}
    End Function
End Class
