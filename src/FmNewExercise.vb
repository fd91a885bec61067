''' <summary>
''' Dialog that takes an exercise name and a common name, passes each through DeQuote, rejects any
''' left empty, and stores both in public fields for the caller before closing.
''' </summary>
Public Class FmNewExercise
    Public ExName As String = ""
    Public Common As String = ""

    Private Sub PBOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOK.Click
        EnName.Text = DeQuote(EnName.Text, False)
        If EnName.Text.Length < 1 Then
            MsgBox("A valid name must be entered.", , Security.Title) : Exit Sub
        End If

        EnCommon.Text = DeQuote(EnCommon.Text, False)
        If EnCommon.Text.Length < 1 Then
            MsgBox("A valid common name must be entered.", , Security.Title) : Exit Sub
        End If

        ' Both fields are set only after both checks pass, so a rejected entry leaves them
        ' unchanged.
        ExName = EnName.Text
        Common = EnCommon.Text
        Me.Close()
    End Sub
End Class
