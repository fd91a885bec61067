''' <summary>The exercise picture summary with three exercises to a row, each name under its picture.</summary>
Public Class rptPicSummary3
    Inherits rptPicSummary

    Public Sub New()
        MyBase.New(3)
    End Sub
End Class
