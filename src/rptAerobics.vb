''' <summary>Aerobics: five exercises a page, the picture beside the sets, time, weight and rate, without instructions.</summary>
Public Class rptAerobics
    Inherits CRptHandout

    Public Sub New()
        MyBase.New(1, 5, False)
    End Sub
End Class
