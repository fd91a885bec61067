''' <summary>
''' What every search tab offers to CTabs, which holds the tabs and calls them on whichever is selected.
''' </summary>
Public Interface ITab
    ReadOnly Property TPName() As String
    ReadOnly Property Initialized() As Boolean
    Sub InitTab()
    Sub Undo()
    Sub Clear()
    Sub RefreshMenu()
    Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1)
    Sub Resize(ByVal R As System.Drawing.Rectangle)
    Function GetAcceptButton() As Button
    Sub UpdateExercises(ByRef Exers As CExercises)
    Sub LBFocus()
    Sub MenuChange()
    Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean)
End Interface
