''' <summary>
''' Orders items ascending by their CriteriaOrder value for IComparer-based sorting.
''' </summary>
Friend Class DataRowComparer
    Implements System.Collections.IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Late-bound lookup; for example, 3 minus 5 gives -2, so x sorts first.
        Return x("CriteriaOrder") - y("CriteriaOrder")
    End Function
End Class
