''' <summary>
''' Holds items added untyped; CheckBoxes treats every item as CCB and sets its CB.Checked to True.
''' </summary>
Public Class CUndoList
    Inherits System.Collections.CollectionBase
    Public Sub Add(ByRef O)
        [List].Add(O)
    End Sub
    Public Sub CheckBoxes()
        Dim C As CCB
        For Each C In [List]
            C.CB.Checked = True
        Next
    End Sub
    Public Function GetItemIndex(ByVal i As Long)
        GetItemIndex = [List].Item(i)
    End Function
End Class
