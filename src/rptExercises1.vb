''' <summary>One exercise a page, with its instructions.</summary>
Public Class rptExercises1
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(1, 1, True)
    End Sub
End Class
