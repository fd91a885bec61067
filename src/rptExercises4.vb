''' <summary>Four exercises a page, two by two, with their instructions.</summary>
Public Class rptExercises4
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(2, 2, True)
    End Sub
End Class
