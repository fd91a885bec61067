''' <summary>Three exercises a page, with their instructions.</summary>
Public Class rptExercises3
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(1, 3, True)
    End Sub
End Class
