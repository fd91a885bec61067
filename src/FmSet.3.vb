' Event handlers for a settings form that check two numeric fields as the user types, enable or
' show dependent controls, and warn when a change needs a restart. LoadFlag mutes the restart
' warning and the translation side effects while it is set.
Option Strict Off
Option Explicit On
Partial Friend Class FmSet
    Inherits System.Windows.Forms.Form

    Private Sub CBBubble_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBBubble.CheckedChanged
        If Not LoadFlag Then _
            MsgBox("In order for this changed to take place you must exit the program and restart.", MsgBoxStyle.OkOnly, Security.Title)
    End Sub

    Private Sub CBPassword_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBPassword.CheckedChanged
        If CBPassword.Checked Then GUsers.Enabled = True Else GUsers.Enabled = False
    End Sub

    Private Sub CBTranslate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBTranslate.CheckedChanged
        If LoadFlag Then Exit Sub
        ' CheckState converts to True for any state other than Unchecked, so the buttons appear on
        ' the main form and the language dialog opens with TranslateFlag set.
        If CBTranslate.CheckState Then
            FBase.ABTranslate.Visible = True
            FBase.ABStatistics.Visible = True
            Dim FmMsg As New FmLanguage
            FmMsg.TranslateFlag = True
            FmMsg.ShowDialog()
        Else
            FBase.ABTranslate.Visible = False
            FBase.ABStatistics.Visible = False
        End If
    End Sub

    Private Sub EnDays_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnDays.TextChanged
        If Trim(EnDays.Text) = "" Then Exit Sub
        If Not IsNumeric(EnDays.Text) Then
            EnDays.Text = ""
            MsgBox("Field must be numeric.", MsgBoxStyle.OkOnly, Security.Title)
            EnDays.Focus()
        Else
            ' With Option Strict Off the text is compared as a number, so "42" is kept and "43" or
            ' "0" is cleared.
            If EnDays.Text < 1 Or EnDays.Text > 42 Then
                EnDays.Text = ""
                MsgBox("Number of days in the grid must be at least 1 and less than 43.", MsgBoxStyle.OkOnly, Security.Title)
                EnDays.Focus()
            End If
        End If
    End Sub

    Private Sub EnGridStart_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnGridStart.TextChanged
        If Trim(EnGridStart.Text) = "" Then Exit Sub
        If Not IsNumeric(EnGridStart.Text) Then
            EnGridStart.Text = ""
            MsgBox("Field must be numeric.", MsgBoxStyle.OkOnly, Security.Title)
            EnGridStart.Focus()
        Else
            ' Values 0 through 99 inclusive are accepted, so "99" is kept and "100" is cleared.
            If EnGridStart.Text < 0 Or EnGridStart.Text > 99 Then
                EnGridStart.Text = ""
                MsgBox("Number of days must be at least 0 and less than 99.", MsgBoxStyle.OkOnly, Security.Title)
                EnGridStart.Focus()
            End If
        End If
    End Sub

    Private Sub FmSet_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 leaves the modifier bits, where 4 means only Alt is held.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If Shift = 4 Or KeyCode = 27 Then
            ' Key code 27 can never equal 90 or 122, so only Alt+Z or Alt+F11 reaches here. The
            ' page-count check stops TP being added twice.
            If (KeyCode = 90 Or KeyCode = 122) And TBMain.TabPages.Count < 9 Then
                TBMain.TabPages.Add(TP)
                ' Index 8 is the ninth page, which is TP once it is added after eight existing
                ' pages.
                TBMain.SelectedIndex = 8
            End If
        End If
    End Sub


End Class
