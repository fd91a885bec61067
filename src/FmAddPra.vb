Imports VB = Microsoft.VisualBasic

Friend Class FmAddPra

    ''' <summary>
    ''' Serves as both input and output: a non-empty name before Load opens the form in edit mode,
    ''' and PBOk_Click writes the trimmed result back, so the caller reads it after the dialog
    ''' closes.
    ''' </summary>
    Public PractName As String
    Public PractEmail As String

    Private Sub FmAddPra_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Integer division moves the modifier bits down, so Alt alone gives 4; Alt combined with
        ' Shift or Control gives another sum and fails the test.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' Escape passes this test without Alt and is then caught by the Cancel branch below.
        If Shift = 4 Or KeyCode = 27 Then ' Alt Key is down
            ' Both the upper- and lower-case codes of each letter are accepted.
            If KeyCode = 75 Or KeyCode = 107 Then ' k pressed
                PBOk_Click(PBOk, New System.EventArgs())
            ElseIf KeyCode = 72 Or KeyCode = 104 Then
                PBHelp_Click(PBHelp, New System.EventArgs())
            ElseIf KeyCode = 67 Or KeyCode = 99 Or KeyCode = 27 Then
                PBCancel_Click(PBCancel, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub FmAddPra_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A non-empty name means the caller is editing an existing staff member.
        If Len(PractName) > 0 Then
            Me.Text = "Edit Staff Member"
            EnPract.Text = PractName
            EnEmail.Text = PractEmail

            ' Cleared after copying to the boxes, so a cancelled dialog hands back empty values in
            ' both modes.
            PractEmail = ""
            PractName = ""
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
        ' The help topic follows the title that Load sets.
        If Me.Text = "Edit Staff Member" Then
            Help.ShowHelp(Me, HelpPath, "staff_edit.htm")
        Else
            Help.ShowHelp(Me, HelpPath, "staff_add.htm")
        End If
    End Sub

    Private Sub PBOk_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
        If Len(Trim(EnPract.Text)) < 1 Then
            MsgBox("You must enter a valid name.", 0, Security.Title)
            EnPract.Focus()
            Exit Sub
        End If

        ' Email is optional and is validated only when the box is non-empty.
        If Len(EnEmail.Text) > 0 Then
            If Not ValidEmail(EnEmail.Text) Then
                MsgBox("If you decide to enter an email address it must be valid.", 0, Security.Title)
                EnEmail.Focus()
                Exit Sub
            End If
        End If

        ' Setting these only here means a non-empty result signals OK.
        PractName = Trim(EnPract.Text)
        PractEmail = Trim(EnEmail.Text)
        Me.Close()
    End Sub

End Class
