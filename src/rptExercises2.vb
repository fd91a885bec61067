''' <summary>Two exercises a page, with their instructions.</summary>
Public Class rptExercises2
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(1, 2, True)
    End Sub
End Class
