' Loads one exercise into an edit form, lets the user step back through a list of exercises, and
' handles Cancel. In translate mode, the load handler builds a query of exercises to work on,
' opens it into DsTranslate and loads the first match into Exercise; otherwise it sets up spell
' checking. It then fills the language and unit combos from the shared recordsets, filtered by the
' exercise's language, copies the exercise's fields into the controls and selects the matching
' unit texts. Back moves Exercise to an earlier record, calls ClearScreen and then runs the load
' handler again, so the load handler has to cope with running many times. Cancel sets CancelFlag,
' may save or confirm in translate mode, and restores the language code the form started with.
Option Strict Off
Option Explicit On

Imports TXTextControl
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32.RegistryKey
Imports Microsoft.Win32
Imports Leadtools.WinForms
Partial Friend Class FmView
	Inherits System.Windows.Forms.Form
	
	'Id CancelFlag set to TRUE the the form does not return a value
	
	Private Sub FmView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim ID, Sql As String
		Dim i, language As Integer
        Dim tSql As String
        Dim TooltipS As String
        ' Tooltips are turned off only when the registry value is exactly "False"; any other text
        ' leaves them active.
        TooltipS = GetReg("Bubble", "True")
        If TooltipS = "False" Then
            ToolTip1.Active = False
        End If

		Cursor.Current = Cursors.WaitCursor
		
		LNoPicture.Visible = False
        EnUse.Visible = False

' From here on, errors jump to the handler at the end of the method: two error numbers resume at
' the next statement, and any other shows a message and ends the program.
On Error GoTo err_Renamed
		' The translate query is built only while DsTranslate is Nothing, so reloads triggered by
		' Back keep the open recordset and its current position.
		If (TranslateFlag And DsTranslate Is Nothing) Then
			If TranslateReviewFlag = True Then
				ID = InputBox("Enter the number of the exercise you want to start with.", Security.Title)
				' A non-numeric entry closes the form before any query is run.
				If Not IsNumber(ID) Then
					MsgBox("A valid number must be entered.", MsgBoxStyle.OkOnly, Security.Title)
					Close()
					Exit Sub
				End If
				sql = "Select Exercise_Counter From Exercise where Exercise_Code = 'E' "
				sql = sql & "and Exercise_Counter in (Select Exercise_Counter from "
				' Entering "120", for example, lists every exercise with counter 120 or above that
				' has at least one text row, in any language.
				sql = sql & "Exercise_Text where Exercise_Counter >= " & Val(ID) & " and "
				sql = sql & "Exercise_Code = 'E') "
				' When the registry value NoNames is "True", the list is further limited to
				' exercises that have a picture row.
				tsql = GetReg("NoNames", "False")
				If tsql = "True" Then
					sql = sql & "and Exercise_Counter in (Select Exercise_Counter from picture "
					sql = sql & "where Exercise_Code = 'E') "
				End If
				sql = sql & " order by Exercise_Counter"
			Else
				sql = "Select Exercise_Counter From Exercise where Exercise_Code = 'E' "
				sql = sql & "and Exercise_Counter not in (Select Exercise_Counter from "
                sql = sql & "Exercise_Text where ("
                ' Lists exercises with no text longer than 10 characters in the target language;
                ' with TranslateCode "3", an exercise whose language-3 text has only 5 characters
                ' is still listed.
                sql = sql & "Len(Exercise_Text)>10) and Exercise_Code = 'E' and Language_Code = " & Val(GetReg("TranslateCode", "1")) & ") "
                tsql = GetReg("NoNames", "False")
				If tsql = "True" Then
					sql = sql & "and Exercise_Counter in (Select Exercise_Counter from picture "
					sql = sql & "where Exercise_Code = 'E') "
				End If
				sql = sql & " order by Exercise_Counter"
			End If
			DsTranslate = New CADORecordset
            DsTranslate.Open(sql, DB, "", False)
			' An empty result means nothing is left to translate, so exercise counter 1 is loaded
			' instead.
			If DsTranslate.EOF Then
				Call MsgBox("All current exercises have been translated.", MsgBoxStyle.OkOnly, Security.Title)
				Exercise = New CExercise(1, "E", False)
				Exercise.GetFromDB(True)
			Else
				Exercise = New CExercise(DsTranslate.Fields("Exercise_Counter").Value, "E", False)
				Exercise.GetFromDB(True)
			End If
			Me.Text = "Translate Exercise"
			PBBack.Visible = True
			PBNext.Visible = True
			PBOk.Visible = False
			PBHelp.Visible = False
			FOptions.Visible = False
            EnText.TabIndex = 0
            EnSpecial.TabIndex = 1
            PBNext.TabIndex = 2
            PBBack.TabIndex = 3
        Else
            If Not TranslateFlag Then
                ' The spell checker is hooked up only outside translate mode, and it uses a custom
                ' dictionary file kept under PicPath.
                Spell.UserDictionaryFile = PicPath & "CustomDic.Dic"

                Spell.TextComponents = New Keyoti.RapidSpell.IAYTTextBox() {EnText, EnSpecial}

            End If
        End If
		
		'Load all text strings from tables into controls
		DsLanguage.MoveFirst()
		' The language combo is filled in recordset order, and later its SelectedIndex is set
		' straight from a language code, so list position and code have to line up.
		CMLanguage.Items.Clear()
		Do While Not DsLanguage.EOF
            CMLanguage.Items.Add((DsLanguage.Fields("Description").Value))
			DsLanguage.MoveNext()
		Loop 

		EnEnglishSpecial.Visible = False
		EnEnglishText.Visible = False
		' The two English reference boxes are hidden, so the edit boxes are stacked at fixed sizes
		' directly below Label6.
		EnText.Height = 144
        EnText.Top = Label6.Top + Label6.Height + 0
        EnSpecial.Height = 52
        EnSpecial.Top = EnText.Top + EnText.Height + 1

		CmRest.Items.Clear()
		CmHold.Items.Clear()
		CmRate.Items.Clear()
		DsTime.MoveFirst()
		' The unit lists below keep only rows whose LanguageCode equals this language and whose
		' Code is not 0; the rest, hold and rate combos all take the same DsTime rows.
		language = Exercise.Language_Code
        StartLanguage = Exercise.Language_Code
        Do While Not DsTime.EOF
            If Not DsTime.Fields("Code").Value = 0 And DsTime.Fields("LanguageCode").Value = language Then
                CmRest.Items.Add((DsTime.Fields("Description").Value))
                CmHold.Items.Add((DsTime.Fields("Description").Value))
                CmRate.Items.Add((DsTime.Fields("Description").Value))
            End If
            DsTime.MoveNext()
        Loop
		CmWeight.Items.Clear()
        DsWeight.MoveFirst()
        Do While Not DsWeight.EOF
            If Not DsWeight.Fields("Code").Value = 0 And DsWeight.Fields("LanguageCode").Value = language Then

                CmWeight.Items.Add((DsWeight.Fields("Description").Value))
            End If
            DsWeight.MoveNext()
        Loop
		CmTimes.Items.Clear()
		DsTimes.MoveFirst()
		Do While Not DsTimes.EOF
			If Not DsTimes.Fields("Code").Value = 0 And DsTimes.Fields("LanguageCode").Value = language Then
				CmTimes.Items.Add((DsTimes.Fields("Description").Value))
			End If
			DsTimes.MoveNext()
		Loop 
		CmRepetitions.Items.Clear()
		DsRep.MoveFirst()
		Do While Not DsRep.EOF
			If Not DsRep.Fields("Code").Value = 0 And DsRep.Fields("LanguageCode").Value = language Then
				CmRepetitions.Items.Add((DsRep.Fields("Description").Value))
			End If
			DsRep.MoveNext()
		Loop 

		' A counter of -1 marks a new exercise: the unit fields stay disabled, and when
		' GlobalMaster is set, the counts default to 1 and the texts come from ExerciseText and
		' SpecialText.
		If Exercise.Exercise_Counter = -1 Then
			PBNext.Visible = True
			FOptions.Visible = False
			PBOk.Visible = False
			Me.Text = "Add New Exercise"
			CmWeight.Enabled = False
			EnHold.Enabled = False
			CmHold.Enabled = False
			EnRest.Enabled = False
			CmRest.Enabled = False
            EnRate.Enabled = False
            EnRate2.Enabled = False
			CmRate.Enabled = False
			LNoPicture.Visible = True
			If GlobalMaster Then
				If CmTimes.Items.Count > 0 Then CmTimes.SelectedIndex = 0
				If CmRepetitions.Items.Count > 0 Then CmRepetitions.SelectedIndex = 0
				EnRepetitions.Text = 1
				EnSets.Text = 1
                EnText.Text = ExerciseText
                EnSpecial.Text = SpecialText
			End If
		End If
		If Exercise.Exercise_Counter > -1 Then
			' For example, code "U" with counter 42 shows "#U42", and any other code with counter
			' 42 shows "#42".
			LExerciseNumber.Text = "#" & IIf((Exercise.Exercise_Code = "U"), "U", "") & VB.Trim(Str(Exercise.Exercise_Counter))
			' A picture name longer than one character counts as present; "V" gives a 240 high by
			' 150 wide box, "H" gives the reverse, and any other alignment gives a square.
			If Len(Exercise.Picture) > 1 Then
				If Exercise.Alignment = "V" Then
					ExPicture.Height = 240
					ExPicture.Width = 150
				Else
					If Exercise.Alignment = "H" Then
						ExPicture.Height = 150
						ExPicture.Width = 240
					Else
						ExPicture.Height = 240
						ExPicture.Width = 240
					End If
				End If
                LoadPic(ExPicture, PicPath & Exercise.Picture)
            Else
				LNoPicture.Visible = True
			End If
			Me.Text = "View/Edit Exercise - " & Exercise.ExerciseName
            EnText.Text = Exercise.Exercise_Text
            EnSpecial.Text = Exercise.Exercise_Special_Instructions
            EnSets.Text = Exercise.Sets
			EnRepetitions.Text = Exercise.Repetitions
			DsRep.MoveFirst()
			' Walks DsRep to the row matching both the code and the language. If EOF is reached
			' first, the exercise's own unit text is appended to the combo so it can still be
			' selected.
			Do Until CBool(DsRep.Fields("Code").Value = Exercise.Repetition_Code And DsRep.Fields("LanguageCode").Value = Exercise.Language_Code)
				DsRep.MoveNext()
				If DsRep.EOF Then
					If Not Exercise.Repetition_Units Is Nothing Then
                        CmRepetitions.Items.Add(Exercise.Repetition_Units)
					End If
					Exit Do
				End If
			Loop 
			i = -1
			If CmRepetitions.Items.Count > 0 Then i = 0
			' Linear search for the exact unit text; for items {"seconds","minutes"} and units
			' "minutes", i ends at 1. No match or an empty list leaves -1, which clears the
			' selection.
			Do Until i = -1 OrElse Exercise.Repetition_Units = CmRepetitions.Items(i)
				i = i + 1
				If i = CmRepetitions.Items.Count Then
					i = -1
					Exit Do
				End If
			Loop 
			CmRepetitions.SelectedIndex = i
			DsTimes.MoveFirst()
			Do Until CBool(DsTimes.Fields("Code").Value = Exercise.Times_Code And DsTimes.Fields("LanguageCode").Value = Exercise.Language_Code)
				DsTimes.MoveNext()
				If DsTimes.EOF Then
					If Not Exercise.Times_Units Is Nothing Then
                        CmTimes.Items.Add(Exercise.Times_Units)
					End If
					Exit Do
				End If
			Loop 
			i = -1
			If CmTimes.Items.Count > 0 Then i = 0
			Do Until i = -1 OrElse Exercise.Times_Units = CmTimes.Items(i)
				i = i + 1
				If i = CmTimes.Items.Count Then
					i = -1
					Exit Do
				End If
			Loop 
			CmTimes.SelectedIndex = i
			' A weight code above 0 means a weight is in use; the checkbox is ticked and the combo
			' is searched the same way as repetitions.
			If Exercise.Weight_Code > 0 Then
				CBUse.CheckState = System.Windows.Forms.CheckState.Checked
				EnUse.Text = Exercise.Weight
				
				DsWeight.MoveFirst()
                Do Until CBool(Exercise.Weight_Code = DsWeight.Fields("Code").Value And DsWeight.Fields("LanguageCode").Value = Exercise.Language_Code)
                    DsWeight.MoveNext()
                    If DsWeight.EOF Then
                        If Not Exercise.Weight_Units Is Nothing Then
                            CmWeight.Items.Add(Exercise.Weight_Units)
                        End If
                        Exit Do
                    End If
                Loop
                i = -1
                If CmWeight.Items.Count > 0 Then i = 0
				Do Until i = -1 OrElse Exercise.Weight_Units = CmWeight.Items(i)
					i = i + 1
					If i = CmWeight.Items.Count Then
                        i = -1
                        Exit Do
					End If
                Loop
                CmWeight.SelectedIndex = i
                CmWeight.Enabled = True
            Else
                CmWeight.Enabled = False
			End If
			
			' Rest, hold and rate each rewind DsTime before searching, because the previous search
			' leaves the cursor at a match or at EOF.
			If Exercise.Rest_Code > 0 Then
                CBRest.CheckState = System.Windows.Forms.CheckState.Checked
                EnRest.Text = Exercise.Rest
                DsTime.MoveFirst()
                Do Until CBool(Exercise.Rest_Code = DsTime.Fields("Code").Value And DsTime.Fields("LanguageCode").Value = Exercise.Language_Code)
                    DsTime.MoveNext()
                    If DsTime.EOF Then
                        If Not Exercise.Rest_Units Is Nothing Then
                            CmRest.Items.Add(Exercise.Rest_Units)
                        End If
                        Exit Do
                    End If
                Loop
                i = -1
                If CmRest.Items.Count > 0 Then i = 0
                Do Until i = -1 OrElse Exercise.Rest_Units = CmRest.Items(i)
                    i = i + 1
                    If i = CmRest.Items.Count Then
                        i = -1
                        Exit Do
                    End If
                Loop
                CmRest.SelectedIndex = i
                CmRest.Enabled = True
                EnRest.Enabled = True
            Else
                CmRest.Enabled = False
                EnRest.Enabled = False
            End If
			If Exercise.Hold_Code > 0 Then
                CBHold.CheckState = System.Windows.Forms.CheckState.Checked
                EnHold.Text = Exercise.Hold
                DsTime.MoveFirst()
                Do Until CBool(Exercise.Hold_Code = DsTime.Fields("Code").Value And DsTime.Fields("LanguageCode").Value = Exercise.Language_Code)
                    DsTime.MoveNext()
                    If DsTime.EOF Then
                        If Not Exercise.Hold_Units Is Nothing Then
                            CmHold.Items.Add(Exercise.Hold_Units)
                        End If
                        Exit Do
                    End If
                Loop
                i = -1
                If CmHold.Items.Count > 0 Then i = 0
                ' When the hold unit text is empty, the search is skipped and no hold unit is
                ' selected.
                If Not Exercise.Hold_Units = "" Then
                    Do Until i = -1 OrElse Exercise.Hold_Units = CmHold.Items(i)
                        i = i + 1
                        If i = CmHold.Items.Count Then
                            i = -1
                            Exit Do
                        End If
                    Loop
                    CmHold.SelectedIndex = i
                End If
                EnHold.Enabled = True
                CmHold.Enabled = True
            Else
                EnHold.Enabled = False
                CmHold.Enabled = False
            End If
			If Exercise.Rate_Code > 0 Then
				CBRate.CheckState = System.Windows.Forms.CheckState.Checked
				' Rate has two value boxes, both enabled or disabled together with the rate units
				' combo.
				EnRate.Text = Exercise.RateVal
                EnRate2.Text = Exercise.Rate2
				DsTime.MoveFirst()
				Do Until CBool(Exercise.Rate_Code = DsTime.Fields("Code").Value And DsTime.Fields("LanguageCode").Value = Exercise.Language_Code)
					DsTime.MoveNext()
					If DsTime.EOF Then
						If Not Exercise.Rate_Units Is Nothing Then
							CmRate.Items.Add(Exercise.Rate_Units)
						End If
						Exit Do
					End If
				Loop 
				i = -1
				If CmRate.Items.Count > 0 Then i = 0
				Do Until i = -1 OrElse Exercise.Rate_Units = CmRate.Items(i)
					i = i + 1
					If i = CmRate.Items.Count Then
						i = -1
						Exit Do
					End If
				Loop 
                CmRate.SelectedIndex = i
                EnRate.Enabled = True
                EnRate2.Enabled = True
                CmRate.Enabled = True
            Else
                EnRate.Enabled = False
                EnRate2.Enabled = False
                CmRate.Enabled = False
			End If
		End If
		' Review mode shows Back and Next and hides the options frame, whether the exercise is new
		' or existing.
		If ReviewFlag Then
			PBBack.Visible = True
			PBNext.Visible = True
			FOptions.Visible = False
		End If
		Changed = False
		
		If Security.Program = "E" Then
			If Not Security.GetModule(13) Then
				CMLanguage.Enabled = False
			End If
		End If
		
		' In translate mode, the target language comes from the registry, and the change handler
		' is called directly to load that language's text; otherwise the combo index is the
		' exercise's own language code.
		If TranslateFlag Then
            CMLanguage.SelectedIndex = GetReg("TranslateCode", "1")
            CmLanguage_SelectedIndexChanged(CMLanguage, Nothing)
        Else
			
			CMLanguage.SelectedIndex = Exercise.Language_Code
		End If
		HasPyramids()
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
err_Renamed: 
		' The two listed error numbers resume execution; 20010 also shows the no-picture label.
		If Err.Number = 3021 Then Resume Next
		If Err.Number = 20010 Then
			LNoPicture.Visible = True
			Resume Next
		End If
		Call MsgBox("Error in FMView Load procedure.  Error - " & Str(Err.Number) & ": " & ErrorToString, MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	Private Sub PBBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBBack.Click
		If TranslateFlag Then
			' A RowValue of 0 is treated as the first row of the translate list.
			If DsTranslate.RowValue = 0 Then
				Call MsgBox("You are already on the first exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Else
				DsTranslate.MovePrevious()
				' Column 0 is Exercise_Counter, the only column the translate query selects.
				Exercise.Exercise_Counter = DsTranslate.Fields(0).Value
				Exercise.GetFromDB(True)
				ClearScreen()
                ' Reruns the whole load for the new exercise; DsTranslate is already set, so its
                ' query is not rebuilt.
                FmView_Load(Me, New System.EventArgs())
            End If
		Else
			If ReviewFlag Then
				' GetPrevExercise gives -1 when there is no earlier exercise. The counter is then
				' put back to the exercise that was shown.
				Dim ShownCounter As Integer = Exercise.Exercise_Counter
				Exercise.Exercise_Counter = Exercise.GetPrevExercise
				If Exercise.Exercise_Counter = -1 Then
					Call MsgBox("You are already on the first exercise.", MsgBoxStyle.OkOnly, Security.Title)
					Exercise.Exercise_Counter = ShownCounter
					Exit Sub
				End If
				Exercise.GetFromDB(True)
                ClearScreen()
                FmView_Load(Me, New System.EventArgs())
            End If
			' Focus returns to the text box in non-translate mode even when ReviewFlag is off and
			' nothing moved.
			EnText.Focus()
		End If
    End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Dim Answer As Short
		' CancelFlag is set first and stays set even if the user then answers No and remains on
		' the form.
		CancelFlag = True
		
		' This checks the registry Translate value, not TranslateFlag.
		If GetReg("Translate", "False") = "True" Then
			' A valid screen is saved without asking; an invalid one needs the user's confirmation
			' before the form closes unsaved.
			If ValidScreen Then
				ViewSave(False, True)
			Else
                Answer = MsgBox("Do you wish to leave this exercise without saving it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Security.Title)
                If Answer = MsgBoxResult.No Then

                    Exit Sub
                End If
			End If
			
			If Not (DsTranslate Is Nothing) Then
				DsTranslate.Close()
			End If
		End If
		
		' If the language combo was moved away from the starting language, Exercise gets its
		' original language code back; a StartLanguage of -1 skips this.
		If StartLanguage > -1 And StartLanguage <> CMLanguage.SelectedIndex Then
			Exercise.Language_Code = StartLanguage
		End If
		
        Me.Close()


    End Sub
End Class
