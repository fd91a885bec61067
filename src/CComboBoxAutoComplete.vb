''' <summary>
''' A combo box that completes the text being typed with the first item starting with it; the
''' completed part is left selected so that typing on replaces it. Deleting is not completed.
''' Autocomplete False lets code set Text without completion.
''' </summary>
Public Class CComboBoxAutoComplete
    Inherits System.Windows.Forms.ComboBox

    Public Autocomplete As Boolean = True
    Private Deleting As Boolean
    Private Completing As Boolean

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Deleting = (e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete)
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        Dim Typed As String = Text
        Dim I As Integer

        If Autocomplete And Not Deleting And Not Completing And Len(Typed) > 0 Then
            I = FindString(Typed)
            If I >= 0 Then
                Completing = True
                Text = GetItemText(Items(I))
                SelectionStart = Len(Typed)
                SelectionLength = Len(Text) - Len(Typed)
                Completing = False
            End If
        End If
        Deleting = False
        MyBase.OnTextChanged(e)
    End Sub
End Class
