''' <summary>Six exercises a page, two by three, with their instructions.</summary>
Public Class rptExercises6
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(2, 3, True)
    End Sub
End Class
