' Handles the exercise-view form's buttons for changing the picture, stepping to the next
' exercise, saving, restoring and closing. Nearly every path that saves or moves on first calls
' ValidScreen, which rejects incomplete or non-numeric entries and combo text not found in the
' lookup recordsets, then calls ViewSave. Moving to another exercise or restoring follows one
' order: reload Exercise from the database, run ClearScreen, then call FmView_Load again to refill
' the controls. The form-level state these handlers share includes Exercise, the mode flags
' TranslateFlag, ReviewFlag and ForceSaveFlag, and the recordsets DsTranslate, DsTime, DsWeight
' and DsTimes.
Imports Keyoti.RapidSpell
Imports TXTextControl
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Leadtools.WinForms

Partial Friend Class FmView
	Inherits System.Windows.Forms.Form


	Private Sub PBModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBModify.Click
		On Error GoTo L0

		Dim DsPic As New CADORecordset
		Dim Frm As FmAddPic
		Dim SQl As String

		' The Then branch is empty, so only the Else runs. It blocks the edit when the Matrix
		' registry flag is True, this office is not MASTER and the exercise code is "E". VB's And
		' does not short-circuit, so every GetReg call always runs.
		If Not ((GetReg("Matrix", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Exercise.Exercise_Code = "E") Then
		Else
			MsgBox("Original exercises may not be changed. To make changes copy the exercise and change the copied version.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If

		' Same block for the Kindred or Physio registry flags. This check tests Exercise_Code,
		' while PBSave's matching check tests Office_Code.
		If ((GetReg("Kindred", "False") = "True") Or (GetReg("Physio", "False") = "True")) And (GetReg("Office", "MASTER") <> "MASTER") And (Exercise.Exercise_Code = "E") Then
			MsgBox("Original exercises may not be changed. To make changes copy the exercise and change the copied version.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If

		If Security.Program = "E" Then
			If Not Security.GetModule(14) Then
				MsgBox("Currently you may not modify the exercise picture because you do not own the Advanced Features Module. To purchase, contact your Sales representative, go to www.DranoVio.com or email ESales@DranoVio.com.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Sub
			End If
		End If

		' Picture changes are only allowed when ForceSaveFlag is set.
		If Not ForceSaveFlag Then
			MsgBox("You may not modify the picture. The exercise must be selected from the main search screen in order to modify the picture.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If

		Frm = New FmAddPic
		Frm.Exercise = Exercise

		Frm.ShowDialog()

		' The picture area is only refreshed when FmAddPic reports a new picture. Otherwise the
		' dialog is just disposed.
		If Frm.NewPicFlag Then
			' Str() puts a leading space before a positive number, so counter 42 becomes " 42".
			' The code's single quotes are doubled so they stay inside the SQL literal.
			SQl = "Select * from Picture where Exercise_Counter = " & Str(Exercise.Exercise_Counter) & " and Exercise_Code = '" & Replace(Exercise.Exercise_Code, "'", "''") & "'"
			DsPic.Open(SQl, DB)

			If DsPic.EOF Then
        ExPicture.Visible = False
				LNoPicture.Visible = True
			Else
				LNoPicture.Visible = False

				' Picks the frame shape: "V" gives 150 wide by 240 high, "H" gives 240 by 150, and
				' "S" gives 240 square. Any other value keeps the previous size.
				Select Case DsPic.Fields("Alignment").Value
					Case "V"
							ExPicture.Height = 240
							ExPicture.Width = 150
					Case "H"
							ExPicture.Height = 150
							ExPicture.Width = 240
					Case "S"
							ExPicture.Height = 240
							ExPicture.Width = 240
				End Select

        ' The file name is PicPath, then the Picture field, then ".cmp".
        PIC.LoadPic(ExPicture, PicPath & DsPic.Fields("Picture").Value & ".cmp")
        ExPicture.Visible = True
			End If

			DsPic.Close()
			DsPic = Nothing
		End If
		Frm.Dispose()
		Frm = Nothing
		Exit Sub
L0: 
		' Any runtime error ends the whole application with End after the message, not just this
		' handler.
		MsgBox("Error in Modify. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OKOnly, Security.Title)
		End
	End Sub

	Private Sub PBNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBNext.Click

		On Error GoTo L0
		Dim SQl As String
		Dim Frm As FmCriteria
		Dim FrmReview As FmCriteria

		If Not ValidScreen Then Exit Sub

		' Translate mode walks DsTranslate one record per click, saving the current exercise
		' before it moves.
		If TranslateFlag Then
			If DsTranslate.EOF Then
				MsgBox("No more exercises to translate.", MsgBoxStyle.OKOnly, Security.Title)
			Else
				ViewSave(False, True)
				Changed = 0

				DsTranslate.MoveNext()
				' Stepping past the last record moves back, so the recordset stays on a valid row
				' and later clicks report the same end message again.
				If DsTranslate.EOF Then
					DsTranslate.MovePrevious()
					MsgBox("No more exercises to translate.", MsgBoxStyle.OKOnly, Security.Title)
					EnText.Focus()
					Exit Sub
				End If
				Exercise.Exercise_Counter = DsTranslate.Fields(0).Value
				Exercise.GetFromDB()

	
				' ClearScreen has to run before FmView_Load so optional fields the new exercise
				' lacks don't keep the old values.
				ClearScreen()
				FmView_Load(Me, New System.EventArgs())
			End If

			EnText.Focus()
		Else
			' Review mode shows FmCriteria for the current exercise. BackFlag means the user
			' backed out, so nothing is saved or advanced.
			If ReviewFlag Then
				Frm = New FmCriteria
				Frm.Exercise = Exercise
				Frm.ReviewFlag = True

				Frm.ShowDialog(Me)

				If Not Frm.BackFlag Then
					Frm.Dispose()
					ViewSave(False, True)

					Exercise.Exercise_Counter = Exercise.GetNextExercise()

					' GetNextExercise returns -1 when there is nothing left to review, and the
					' form then closes.
					If Exercise.Exercise_Counter = -1 Then
						MsgBox("All exercises complete")
						Me.Close()
						Exit Sub
					End If

					ClearScreen()

					Exercise.GetFromDB()

					Frm = Nothing
					FmView_Load(Me, New System.EventArgs())

				Else
					Frm.Dispose()
				End If

				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Else

				' In add mode the criteria dialog is the last step: confirming it saves and closes
				' this form.
				Frm = New FmCriteria
				Frm.Exercise = Exercise
				Frm.AddFlag = True

				Frm.ShowDialog(Me)

				If Not Frm.BackFlag Then
					ViewSave(False, True)
					Me.Close()
				End If
				Frm.Dispose()
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			End If
		End If
		Exit Sub
L0: 

		MsgBox(SQl, MsgBoxStyle.OKOnly, Security.Title)
		MsgBox("Error in View Next. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OKOnly, Security.Title)
		End
	End Sub
  ''' <summary>
  ''' Blanks the rate, hold, rest and use entries, their checkboxes, and the text and special
  ''' fields. Sets, repetitions and frequency are left for FmView_Load to overwrite.
  ''' </summary>
  Private Sub ClearScreen()
    EnUse.Text = ""
    CmWeight.Text = ""
    CBUse.Checked = False
    EnRest.Text = ""
    CmRest.Text = ""
    CBRest.Checked = False
    EnHold.Text = ""
    CmHold.Text = ""
    CBHold.Checked = False
    EnRate.Text = ""

    EnRate2.Text = ""
    CmRate.Text = ""
    CBRate.Checked = False
    EnSpecial.Text = ""
    EnText.Text = ""
  End Sub

	''' <summary>
	''' Only validates before closing. No ViewSave call is made here.
	''' </summary>
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click

		If Not ValidScreen Then Exit Sub
		Me.Close()

	End Sub

	''' <summary>
	''' Reloads with GetFromDB(True) and rebuilds the screen without running ValidScreen, so unsaved
	''' edits are thrown away. FmView_Load receives Nothing as its EventArgs.
	''' </summary>
	Private Sub PBRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBRestore.Click

		Exercise.GetFromDB(True)

		ClearScreen()
		FmView_Load(Me, Nothing)

	End Sub

	Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click

		If Not ValidScreen Then Exit Sub


		If ((GetReg("Matrix", "False") = "True") And (GetReg("Office", "MASTER") <> "MASTER") And (Exercise.Exercise_Code = "E")) Then
			MsgBox("Original exercises may not be changed. To make changes copy the exercise and change the copied version.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If

		' Unlike the picture check, this one compares the exercise's Office_Code with MASTER.
		If ((GetReg("Kindred", "False") = "True") Or (GetReg("Physio", "False") = "True")) And (GetReg("Office", "MASTER") <> "MASTER") And (Exercise.Office_Code = "MASTER") Then
			MsgBox("Original exercises may not be changed. To make changes copy the exercise and change the copied version.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If


		If Security.Program = "E" Then
			If Not Security.GetModule(14) Then
				MsgBox("Currently you may not modify the exercise because you do not own the Advanced Features Module. To purchase, contact your Sales representative, go to www.DranoVio.com or email ESales@DranoVio.com.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Sub
			End If
		End If

		' This is the only ViewSave call with True as its first argument. The Next paths pass
		' False.
		ViewSave(True, True)

	End Sub


	''' <summary>
	''' Starts at False and only becomes True at the last line, so any Exit Function means the
	''' screen is rejected. Sections run in a fixed order and the first failure shows its message
	''' and stops.
	''' </summary>
	Private Function ValidScreen() As Boolean

		ValidScreen = False

		' CheckState is used as a Boolean. Unchecked (0) skips the section, and Checked or
		' Indeterminate (non-zero) runs it.
		If CBRate.CheckState Then
			If Not IsNumber(EnRate.Text) Then
				Beep()
				MsgBox("Valid numeric rate information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If
			If Not IsNumber(EnRate2.Text) Then
				Beep()
				MsgBox("Valid numeric rate information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If
			If Len(Trim(CmRate.Text)) < 1 Or Len(Trim(EnRate.Text)) < 1 Or Len(Trim(EnRate2.Text)) < 1 Then
				Beep()
				MsgBox("Valid Rate information must be entered.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If

			' DsTime is shared by the rate, hold and rest checks. Each scan leaves the cursor on
			' the match or at EOF, so MoveFirst is needed before every search.
			DsTime.MoveFirst()
			Do While Not DsTime.EOF
				If DsTime.Fields("Description").Value = Trim(CmRate.Text) Then
					Exit Do
				End If
				DsTime.MoveNext()
			Loop
			' Reaching EOF means the typed text matched no Description exactly, after trimming
			' only the combo text. For example, a typed phrase not in the list lands here and is
			' refused as user-defined.
			If DsTime.EOF Then
				MsgBox("The Rate information in the combo box is user defined.  This exercise can not be saved.  In order to save this exercise choose a non user defined description.", MsgBoxStyle.OKOnly, Security.Title)
				CmRate.Focus()
				Exit Function
			End If
		End If

		If CBHold.CheckState Then
			If Not IsNumber(EnHold.Text) Then
				Beep()
				MsgBox("Valid numeric hold information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If
			If Len(Trim(CmHold.Text)) < 1 Or Len(Trim(EnHold.Text)) < 1 Then
				Beep()
				MsgBox("Valid Hold information must be entered.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If

			DsTime.MoveFirst()
			Do While Not DsTime.EOF
				If DsTime.Fields("Description").Value = Trim(CmHold.Text) Then
					Exit Do
				End If
				DsTime.MoveNext()
			Loop
			If DsTime.EOF Then
				MsgBox("The Hold information in the combo box is user defined.  This exercise can not be saved.  In order to save this exercise choose a non user defined description.", MsgBoxStyle.OKOnly, Security.Title)
				CmHold.Focus()
				Exit Function
			End If
		End If

		If CBRest.CheckState Then
			If Not IsNumber(EnRest.Text) Then
				Beep()
				MsgBox("Valid numeric rest information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If
			If Len(Trim(CmRest.Text)) < 1 Or Len(Trim(EnRest.Text)) < 1 Then
				Beep()
				MsgBox("Valid Rest information must be entered.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If

			DsTime.MoveFirst()
			Do While Not DsTime.EOF
				If DsTime.Fields("Description").Value = Trim(CmRest.Text) Then
					Exit Do
				End If
				DsTime.MoveNext()
			Loop
			If DsTime.EOF Then
				MsgBox("The Rest information in the combo box is user defined.  This exercise can not be saved.  In order to save this exercise choose a non user defined description.", MsgBoxStyle.OKOnly, Security.Title)
				CmRest.Focus()
				Exit Function
			End If
		End If

		' The Use section only checks that the combo is filled and listed in DsWeight. It has no
		' numeric entry.
		If CBUse.CheckState Then
			If Len(Trim(CmWeight.Text)) < 1 Then
				Beep()
				MsgBox("Valid Use information must be entered.", MsgBoxStyle.OKOnly, Security.Title)
				Exit Function
			End If

			DsWeight.MoveFirst()
			Do While Not DsWeight.EOF
				If DsWeight.Fields("Description").Value = Trim(CmWeight.Text) Then
					Exit Do
				End If
				DsWeight.MoveNext()
			Loop
			If DsWeight.EOF Then
				MsgBox("The Use information in the combo box is user defined.  This exercise can not be saved.  In order to save this exercise choose a non user defined description.", MsgBoxStyle.OKOnly, Security.Title)
				CmWeight.Focus()
				Exit Function
			End If
		End If


		If Len(Trim(EnText.Text)) < 1 Then
			Beep()
			MsgBox("Valid Text information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Function
		End If

		If Not IsNumber(EnSets.Text) Then
			Beep()
			MsgBox("Valid numeric set information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Function
		End If
		If Not IsNumber(EnRepetitions.Text) Then
			Beep()
			MsgBox("Valid numeric repetitions information must be entered for the exercise.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Function
		End If

		' When translating, the special instructions may not be left empty if the English version
		' has any.
		If TranslateFlag And Len(Trim(EnSpecial.Text)) < 1 And Len(Trim(EnEnglishSpecial.Text)) > 0 Then
			Beep()
			MsgBox("Valid Special instructions must be translated.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Function
		End If

		If Len(Trim(CmTimes.Text)) < 1 Or Len(Trim(EnRepetitions.Text)) < 1 Or Len(Trim(EnSets.Text)) < 1 Or Len(Trim(CmRepetitions.Text)) < 1 Then
			Beep()
			MsgBox("Valid Set and Repetition information must be entered.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Function
		End If


		' Frequency is always checked against DsTimes, unlike the optional sections, which are
		' checked only when ticked.
		DsTimes.MoveFirst()
		Do While Not DsTimes.EOF
			If DsTimes.Fields("Description").Value = Trim(CmTimes.Text) Then
				Exit Do
			End If
			DsTimes.MoveNext()
		Loop
		If DsTimes.EOF Then
			MsgBox("The Frequency information in the combo box is user defined.  This exercise can not be saved.  In order to save this exercise choose a non user defined description.", MsgBoxStyle.OKOnly, Security.Title)
			CmTimes.Focus()
			Exit Function
		End If


		' Validation also changes the controls: the text is run through DeQuote and written back,
		' so callers save the converted text. The special field is converted only when it isn't
		' blank.
		EnText.Text = DeQuote(EnText.Text, True)


		If Len(Trim(EnSpecial.Text)) > 0 Then EnSpecial.Text = DeQuote(EnSpecial.Text, True)
		ValidScreen = True

	End Function
End Class
