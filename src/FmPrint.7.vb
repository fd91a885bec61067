Partial Friend Class FmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds how long the program takes to the client comment (CExercises.CalcTime gives seconds times 60).
    ''' </summary>
    Private Sub PBTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBTime.Click
        ' Math.Round rounds halves to even: 9000 gives 2.5 and so 2 minutes, and 5400 gives 1.5
        ' and so 2.
        Dim Minutes As Long = Math.Round(Exercises.CalcTime() / 3600)

        ' The line break goes in only when the box already has text, so an empty comment gets no
        ' blank first line.
        If Len(EnComment.Text) > 0 Then
            EnComment.Text &= vbCrLf
        End If
        EnComment.Text &= "This program will take approximately " & Minutes & " minutes to complete."
    End Sub

    Private Sub PBRemovePyramids_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBRemovePyramids.Click
        Dim Ex As CExercise

        ' A topic row has no pyramids, so it is turned away before anything else is checked.
        If Exercises.IsTopic(Me.GetExerciseIndex) Then
            MsgBox("You must select an Exercise to remove its Pyramids.", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf (Grid0.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 0) Or (Grid1.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 1) Or (Grid2.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 2) Then
            MsgBox("No Exercise Selected", MsgBoxStyle.OkOnly, Security.Title)
        Else
            Ex = Exercises.GetExercise(Me.GetExerciseIndex)
            If Ex.HasPyramids = False Then
                MsgBox("No Pyramids have been associated with the exercise.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If
            ' Once the pyramids are cleared, the visible grid is reloaded with the code of its tab
            ' (U, M or C), reformatted and given the combo of the chosen language, so it no longer
            ' shows them.
            Ex.Pyramids = Nothing
            If TBProgram.SelectedIndex = 0 Then
                GetGridData(Grid0, "U")
                Me.FormatGrid(Grid0)
                PopulateCombo(CMLanguage.SelectedIndex, Grid0)
            ElseIf TBProgram.SelectedIndex = 1 Then
                GetGridData(Grid1, "M")
                Me.FormatGrid(Grid1)
                PopulateCombo(CMLanguage.SelectedIndex, Grid1)
            Else
                GetGridData(Grid2, "C")
                Me.FormatGrid(Grid2)
                PopulateCombo(CMLanguage.SelectedIndex, Grid2)
            End If
        End If
    End Sub

    Private Sub PBAquatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAquatic.Click
        ' The dialog changes this form's own Exercises object. ShowDialog leaves the form
        ' undisposed on closing, hence the Dispose.
        Dim F As New FmAquatics

        F.Exercises = Exercises
        F.ShowDialog(Me)
        F.Dispose()
    End Sub

    Private Sub PBCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCustom.Click
        Dim F As New FmLeftRightCustom

        F.Exercises = Exercises
        F.ShowDialog(Me)
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Every exercise takes the side chosen, so its instructions match the printed pictures.
    ''' </summary>
    Private Sub RBLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBLeft.CheckedChanged, RBRight.CheckedChanged
        Dim I As Integer

        ' RBLeft and RBRight share this handler, and each also fires when it is unchecked, so only
        ' the button being checked goes on. Nothing happens while LoadFlag is set.
        If LoadFlag Or Not sender.Checked Then Exit Sub
        For I = 0 To Exercises.Count - 1
            ' Topic rows are skipped. Left becomes True when RBLeft was checked and False when
            ' RBRight was.
            If Exercises.IsExercise(I) Then Exercises.GetExercise(I).Left = RBLeft.Checked
        Next
    End Sub

    Private Sub CBMaker_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBMaker.CheckedChanged
        ' The typed client and practitioner are kept across PopulateDropDowns and put back after
        ' it, so toggling CBMaker does not lose them.
        Dim C As String = CmClient.Text
        Dim P As String = CmPractitioner.Text

        PopulateDropDowns()
        CmClient.Text = C
        CmPractitioner.Text = P
    End Sub

    Private Sub CBPics_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBPics.CheckedChanged
        Dim I As Integer

        ' Only turning CBPics on is checked. The first exercise without colour pictures warns once
        ' and ends the loop.
        If LoadFlag Or Not CBPics.Checked Then Exit Sub
        For I = 0 To Exercises.Count - 1
            If Exercises.IsExercise(I) AndAlso Not Exercises.GetExercise(I).HasColorPics() Then
                WarningMessage("C")
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the selected reports, with the topics merged after them, to a PDF file the user names.
    ''' </summary>
    Private Sub PBExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBExport.Click
        Dim Dlg As New SaveFileDialog
        Dim rptSettings As CRptSettings

        If Security.Demo Then
            If Not Exercises.IsValidDemoExercises Then Exit Sub
        End If
        If Not ValidScreen() Then Exit Sub
        Dlg.Filter = "PDF(*.pdf)|*.pdf"
        Dlg.FileName = CmClient.Text & ".pdf"
        If Dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' A program with no exercises is set to RBNone before GetRptSettings reads the form, so
        ' the settings carry that choice.
        If Not Exercises.HasExercise() Then RBNone.Checked = True
        rptSettings = GetRptSettings()
        rptSettings.ExportFlag = True
        rptSettings.ExportPDF(Dlg.FileName, TX)
        If Not CBDoNotSave.Checked Then
            SaveHistoryInformation()
            Exercises.SaveHistory(CBBlanks.Checked)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Unless CBStay is checked, the screen is cleared and the form closes, which runs
        ' FmPrint_Closing.
        If Not CBStay.Checked Then
            ClearScreen()
            Me.Close()
        End If
    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "print_exprogram.htm")
    End Sub

    ''' <summary>
    ''' Keeps a pending grid edit, and shows on the main screen what Remove, Up and Down changed here.
    ''' </summary>
    Private Sub FmPrint_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If TBProgram.SelectedIndex = 0 Then
            Grid0.UpdateData()
        ElseIf TBProgram.SelectedIndex = 1 Then
            Grid1.UpdateData()
        Else
            Grid2.UpdateData()
        End If
        ' The main screen is rebuilt only when this form works on that screen's very Exercises
        ' object. With no main form, or with another object, it is left as it is.
        If FBase IsNot Nothing AndAlso Exercises Is FBase.Exercises Then
            Exercises.RepopulateLB(FBase.LBSelect)
            FBase.CPicSelect.BuildPage(-1)
        End If
    End Sub

End Class
