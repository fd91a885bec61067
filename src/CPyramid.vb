''' <summary>
''' One set of an exercise's pyramid: its repetitions and the weight used (0 means no weight).
''' </summary>
Public Class CPyramid
    Public Repetitions As Short
    Public Weight As Short

    Public Sub New(ByVal Reps As Short, ByVal W As Short)
        Repetitions = Reps
        Weight = W
    End Sub
End Class
