''' <summary>Twelve exercises a page, three by four, without instructions.</summary>
Public Class rptExercises12
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(3, 4, False)
    End Sub
End Class
