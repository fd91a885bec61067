''' <summary>The compact handout (FmPrint's &quot;24 per page&quot;): four by six exercises a page, without instructions.</summary>
Public Class rptExercises40
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(4, 6, False)
    End Sub
End Class
