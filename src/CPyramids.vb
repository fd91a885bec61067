''' <summary>
''' The pyramid sets of one exercise, in set order. Index I (0-based) is set I + 1.
''' </summary>
Public Class CPyramids
    Inherits System.Collections.CollectionBase

    Public Function AddPyramid(ByVal Reps As Short, ByVal Weight As Short) As CPyramid
        Dim P As New CPyramid(Reps, Weight)
        List.Add(P)
        Return P
    End Function

    Public Function GetReps(ByVal I As Integer) As Short
        Return CType(List.Item(I), CPyramid).Repetitions
    End Function

    Public Function GetWeight(ByVal I As Integer) As Short
        Return CType(List.Item(I), CPyramid).Weight
    End Function
End Class
