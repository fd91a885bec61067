''' <summary>The exercise picture summary with two exercises to a row, each name under its picture.</summary>
Public Class rptPicSummary2
    Inherits rptPicSummary

    Public Sub New()
        MyBase.New(2)
    End Sub
End Class
