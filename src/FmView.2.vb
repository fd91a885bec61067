' Event handlers for the exercise editing form. Each checkbox enables or disables its matching
' entry boxes and unit list, and each edit handler sets the shared Changed flag to -1, which marks
' the exercise as unsaved. Changing the language combo does the main work. It may offer to save
' first, finds the language record and rearranges the layout so the English reference text shows
' beside the translation. It then refills every unit list from the DsTime, DsWeight, DsTimes and
' DsRep recordsets, filtered by language code, and reloads the fields from the shared Exercise
' object. Keystrokes in the two text boxes go to SpanishKeys whenever a non-default language is
' selected.
Option Strict Off
Option Explicit On
Imports Keyoti.RapidSpell

Partial Friend Class FmView
	Inherits System.Windows.Forms.Form
	
	Private Sub CBHold_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBHold.CheckStateChanged
		
		' CheckState 0 is Unchecked, so both Checked and Indeterminate enable the hold amount and
		' its unit list.
		If Not CBHold.CheckState = 0 Then
			EnHold.Enabled = True
		    CmHold.Enabled = True
		Else
			EnHold.Enabled = False
		    CmHold.Enabled = False
		    ' Clearing the selection on uncheck means no unit stays chosen for a disabled value.
		    CmHold.SelectedIndex = -1
		End If
		Changed = -1
	End Sub
	
	Private Sub CBRate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBRate.CheckStateChanged
		
		' Same pattern as hold, except rate has two amount boxes, EnRate and EnRate2, that are
		' enabled together.
		If Not CBRate.CheckState = 0 Then
   			EnRate.Enabled = True
	        EnRate2.Enabled = True
	        CmRate.Enabled = True
		Else
			EnRate.Enabled = False
	        CmRate.Enabled = False
	        EnRate2.Enabled = False
            CmRate.SelectedIndex = -1
		End If
		Changed = -1
	End Sub
	
	Private Sub CBRest_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBRest.CheckStateChanged
		
		If Not CBRest.CheckState = 0 Then
			EnRest.Enabled = True
	        CmRest.Enabled = True
		Else
			EnRest.Enabled = False
	        CmRest.Enabled = False
            CmRest.SelectedIndex = -1
		End If
		Changed = -1
	End Sub
	
	Private Sub CBUse_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CBUse.CheckStateChanged
		
		If Not CBUse.CheckState = 0 Then
			CmWeight.Enabled = True
	        ' EnUse is switched only while visible, so a hidden EnUse keeps whatever enabled state
	        ' it had.
	        If EnUse.Visible Then EnUse.Enabled = True
		Else
			CmWeight.Enabled = False
	        If EnUse.Visible Then EnUse.Enabled = False
            CmWeight.SelectedIndex = -1
		End If
		Changed = -1
	End Sub
	
	''' <summary>
	''' Both selecting an item and typing count as an edit.
	''' </summary>
	Private Sub CMHold_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmHold.SelectedValueChanged, CmHold.TextChanged
		
		Changed = -1
	End Sub
	
	Private Sub CmLanguage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMLanguage.SelectedIndexChanged
		
		Dim Response, Ctl As Short
		On Error GoTo CatchError
		
		' Index 0 with the English reference boxes hidden means the form is already in the default
		' layout, so there is nothing to rebuild.
		If CMLanguage.SelectedIndex = 0 And Not EnEnglishSpecial.Visible Then Exit Sub
		
		' A negative counter is treated as an exercise that has never been saved, and the combo is
		' put back to the default language.
		If Exercise.Exercise_Counter < 0 Then
			MsgBox("The exercise must be saved before a new language can be added.", MsgBoxStyle.OKOnly,  Security.Title)
			CMLanguage.SelectedIndex = 0
			Exit Sub
		End If
		
		If (Changed And (Not TranslateFlag)) Then
			' OKCancel (1) Or AbortRetryIgnore (2) gives 3, the Yes/No/Cancel button set, which is
			' why Cancel and Yes are tested. No continues without saving.
			Response = MsgBox("This exercise has been modified. Do you wish to save the changes before changing the language?", MsgBoxStyle.OKCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "Save Exercise")
			If Response = MsgBoxResult.Cancel Then
				Exit Sub
			ElseIf Response = MsgBoxResult.Yes Then 
				If Not ValidScreen() Then Exit Sub
		        ViewSave(False, True)
			End If
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		DsLanguage.MoveFirst()
		' If no Description matches, MoveNext runs past the last record, and the handler for error
		' 3021 ends the method with the cursor reset.
		While Not DsLanguage.Fields("Description").Value = CMLanguage.Text
			DsLanguage.MoveNext()
		End While
		If CMLanguage.SelectedIndex Then
			' The index is set to the language Code because every later filter compares
			' LanguageCode with SelectedIndex.
			CMLanguage.SelectedIndex = DsLanguage.Fields("Code").Value
			EnEnglishSpecial.Visible = True
			EnEnglishText.Visible = True
			' Non-default layout stacks read-only English text above a 72-high EnText, then
			' English special instructions above a 25-high EnSpecial. The default layout instead
			' uses heights of 144 and 52 at the reference boxes' positions.
			EnEnglishText.Top = Label6.Top + Label6.Height + 1
			EnText.Height = 72
			EnText.Top = EnEnglishText.Top + EnEnglishText.Height + 1
			Spell.CheckAsYouType = False
			EnEnglishSpecial.Top = EnText.Top + EnText.Height + 1
			EnSpecial.Height = 25
			EnSpecial.Top = EnEnglishSpecial.Top + EnEnglishSpecial.Height + 1
		Else
			Spell.CheckAsYouType = True
			EnEnglishSpecial.Visible = False
			EnEnglishText.Visible = False
			EnText.Height = 144
			EnText.Top = EnEnglishText.Top
			EnSpecial.Height = 52
			EnSpecial.Top = EnEnglishSpecial.Top
		End If
		' One time-unit recordset feeds the rest, hold and rate lists, so those three always hold
		' the same items.
		CmRest.Items.Clear()
		CmHold.Items.Clear()
		CmRate.Items.Clear()
		' Move through the selected field and add the values
		' for the selected language in both the lists as well
		' as the combo boxes.
		DsTime.MoveFirst()
		While Not DsTime.EOF
			If DsTime.Fields("LanguageCode").Value = CMLanguage.SelectedIndex Then
				CmRest.Items.Add((DsTime.Fields("Description").Value))
				CmHold.Items.Add((DsTime.Fields("Description").Value))
				CmRate.Items.Add((DsTime.Fields("Description").Value))
			End If
			DsTime.MoveNext()
		End While
		CmWeight.Items.Clear()
		' Move through the selected field and add the values
		' for the selected language in both the lists as well
		' as the combo boxes.
		DsWeight.MoveFirst()
		While Not DsWeight.EOF
			If DsWeight.Fields("LanguageCode").Value = CMLanguage.SelectedIndex Then
				CmWeight.Items.Add((DsWeight.Fields("Description").Value))
			End If
			DsWeight.MoveNext()
		End While
		CmTimes.Items.Clear()
		' Move through the selected field and add the values
		' for the selected language in both the lists as well
		' as the combo boxes.
		DsTimes.MoveFirst()
		While Not DsTimes.EOF
			If DsTimes.Fields("LanguageCode").Value = CMLanguage.SelectedIndex Then
				CmTimes.Items.Add((DsTimes.Fields("Description").Value))
			End If
			DsTimes.MoveNext()
		End While
		CmRepetitions.Items.Clear()
		' Move through the selected field and add the values
		' for the selected language in both the lists as well
		' as the combo boxes.
		DsRep.MoveFirst()
		While Not DsRep.EOF
			If DsRep.Fields("LanguageCode").Value = CMLanguage.SelectedIndex Then
				CmRepetitions.Items.Add((DsRep.Fields("Description").Value))
			End If
			DsRep.MoveNext()
		End While
		' Clear all of the fields in the exercise
		EnText.Text = ""
		EnSpecial.Text = ""
		CBUse.CheckState = 0
		CmWeight.Enabled = False
		CBRest.CheckState = 0
		EnRest.Text = ""
		EnRest.Enabled = False
	    CmRest.Enabled = False
		CBHold.CheckState = 0
		EnHold.Text = ""
		EnHold.Enabled = False
	    CmHold.Enabled = False
		CBRate.CheckState = 0
		EnRate.Text = ""
		EnRate.Enabled = False
		EnRate2.Text = ""
		EnRate2.Enabled = False
		CmRate.Enabled = False
		EnSets.Text = ""
		EnRepetitions.Text = ""
        CmRepetitions.SelectedIndex = -1
        CmTimes.SelectedIndex = -1
		Exercise.Language_Code = CMLanguage.SelectedIndex
		' The notice appears only when no translated text is stored, a non-default language is
		' shown, and the Translate setting read through GetReg is not "True".
		If Exercise.Exercise_Text2 = "" And EnEnglishText.Visible And GetReg("Translate", "False") <> "True" Then 
			MsgBox("No Language information exists for this exercise.  You may create the new language information.", MsgBoxStyle.OKOnly, Security.Title)
		End If
		EnEnglishText.Text = Exercise.Exercise_Text
		EnText.Text = IIf(CMLanguage.SelectedIndex, Exercise.Exercise_Text2, Exercise.Exercise_Text)
		EnEnglishSpecial.Text = Exercise.Exercise_Special_Instructions
		EnSpecial.Text = IIf(CMLanguage.SelectedIndex, Exercise.Exercise_Special_Instructions2, Exercise.Exercise_Special_Instructions)
		LExerciseNumber.Text = Trim(Str(Exercise.Exercise_Counter))
		If Exercise.Weight_Code > 0 Then
			CBUse.CheckState = 1
			CmWeight.Enabled = True
			' Codes are 1-based list positions. For example, Weight_Code 2 selects index 1, while
			' Weight_Code 5 with only three items falls back to index 0.
			If Exercise.Weight_Code > CmWeight.Items.Count Then
				' Set the weight code to one instead of looking up the list
				' and displaying the code, use the default list.
				CmWeight.SelectedIndex = 0
			Else
				CmWeight.SelectedIndex = Exercise.Weight_Code - 1
			End If
		End If
		If Exercise.Rest_Code > 0 Then
			CBRest.CheckState = 1
			EnRest.Enabled = True
			EnRest.Text = CStr(Exercise.Rest)
			CmRest.Enabled = True
			CmRest.SelectedIndex = Exercise.Rest_Code - 1
		End If
		If Exercise.Hold_Code > 0 Then
			CBHold.CheckState = 1
			EnHold.Enabled = True
			EnHold.Text = CStr(Exercise.Hold)
			CmHold.Enabled = True
			CmHold.SelectedIndex = Exercise.Hold_Code - 1
		End If
		If Exercise.Rate_Code > 0 Then
			CBRate.CheckState = 1
			EnRate.Enabled = True
			EnRate.Text = CStr(Exercise.RateVal)
			EnRate2.Enabled = True
			EnRate2.Text = CStr(Exercise.Rate2)
			CmRate.Enabled = True
			CmRate.SelectedIndex = Exercise.Rate_Code - 1
		End If
		EnSets.Text = CStr(Exercise.Sets)
		EnRepetitions.Text = CStr(Exercise.Repetitions)
		DsRep.MoveFirst()
		Ctl = 0
		' Counts default-language rows ahead of the row whose Code equals Repetition_Code. If
		' three language-0 rows come first, index 3 is selected in the current language's list,
		' which assumes each language lists its rows in the same order.
		While Not (DsRep.Fields("Code").Value = Exercise.Repetition_Code)
			If DsRep.Fields("LanguageCode").Value = 0 Then
				Ctl = Ctl + 1
			End If
			DsRep.MoveNext()
		End While
		CmRepetitions.SelectedIndex = Ctl
		CmTimes.SelectedIndex = Exercise.Times_Code - 1
		' True is -1 in VB, so the reloaded exercise is left marked as changed.
		Changed = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		Exit Sub
CatchError: 
		If Err.Number = 3021 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If
		
		' Error 20010 is skipped and execution resumes at the next statement.
		If Err.Number = 20010 Then Resume Next
		' Error 5 is reported as untranslated lists, which fits a stored code pointing past the
		' items loaded for the chosen language. The form then closes.
		If Err.Number = 5 Then
			MsgBox("All lists must be translated first. Go to Admin/Maintain Lists and translate all lists.", MsgBoxStyle.OKOnly, Security.Title)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Me.Close()
		Else
			' Any other error is shown and then End stops the whole application.
			MsgBox("Error in FmPrint Language.  Error - " & Str(Err.Number) & ": " & ErrorToString, MsgBoxStyle.OKOnly, Security.Title)
			End
		End If
	End Sub
	
	Private Sub CmRate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmRate.SelectedValueChanged, CmRate.TextChanged
		
		Changed = -1
	End Sub
	
	Private Sub CmRepetitions_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmRepetitions.SelectedValueChanged, CmRepetitions.TextChanged
		
		Changed = -1
	End Sub
	
	''' <summary>
	''' Merely opening the repetitions drop-down marks the exercise changed.
	''' </summary>
	Private Sub CmRepetitions_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmRepetitions.SelectedValueChanged, CmRepetitions.DropDown
		
		Changed = -1
	End Sub
	
	Private Sub CMRest_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmRest.SelectedValueChanged, CmRest.ValueMemberChanged
		
		Changed = -1
	End Sub
	
	Private Sub CmTimes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmTimes.SelectedValueChanged, CmTimes.TextChanged
		
		Changed = -1
	End Sub
	
	Private Sub CmWeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmWeight.SelectedValueChanged, CmWeight.TextChanged
		
		Changed = -1
	End Sub
	
	Private Sub EnSpecial_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnSpecial.TextChanged
		
		Changed = -1
	End Sub
	
	Private Sub EnSpecial_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles EnSpecial.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		' Modifier flags sit above the low 16 bits of KeyData, so dividing by &H10000 gives
		' Shift=1, Control=2 and Alt=4. For example, Shift+A is &H10041, which yields 1.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		' A nonzero index is true, so these keys are passed to SpanishKeys for every language
		' except the default one.
		If CMLanguage.SelectedIndex Then SpanishKeys(KeyCode, Shift)
	End Sub
	
	Private Sub EnText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnText.TextChanged
		
		Changed = -1
	End Sub
	
	Private Sub EnText_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles EnText.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		
		' Handled the same way as EnSpecial: the key code and modifier value go to SpanishKeys
		' only for a non-default language.
		If CMLanguage.SelectedIndex Then SpanishKeys(KeyCode, Shift)
	End Sub
End Class
