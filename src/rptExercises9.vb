''' <summary>Nine exercises a page, three by three, without instructions.</summary>
Public Class rptExercises9
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(3, 3, False)
    End Sub
End Class
