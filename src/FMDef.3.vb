Option Strict Off
Option Explicit On
Partial Friend Class FmDef
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Closing here discards any edits, because nothing is written to the registry or the database
	''' unless Save is used.
	''' </summary>
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		
		' Opens the defaults topic from the help file whose path is held in HelpPath.
		Help.ShowHelp(Me, HelpPath, "exercises_defaults.htm")
		
	End Sub
	
	''' <summary>
	''' Save first validates the inputs and turns each chosen unit description into its code. After
	''' the user confirms, it stores the values as registry defaults through WriteDefaults. It then
	''' collects the counters of exercises that have exactly the selected type, and optionally adds
	''' exercises that also carry other types. Finally it runs a single UPDATE on Exercise_Text
	''' through DC.
	''' </summary>
	Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click
		
		Dim TRec As New CADORecordset
		Dim HCode As Short
		Dim RCode As Short
		Dim HCode2 As Short
		Dim RCode2 As Short
		Dim HoldY As Short
		Dim RateY As Short
		Dim Rate2Y As Short
		Dim TCode As Short
		Dim TimeCode As Short
		Dim TimesCode As Short
		Dim SqlStr As String
		Dim FlagsC As String
		Dim NotNotes As String
		Dim NotFlagsC As String
		
		' Any runtime error jumps to DbError. There, error 3021 resumes at the next statement,
		' error 3075 is reported as no matching exercises, and any other error shows a generic
		' message.
		On Error GoTo DbError
		
		NotNotes = ""
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' A checked Rest box needs both the unit combo and the amount filled in. The combo's
		' description is then matched in DsTime to obtain its Code.
		If CBRest.Checked = True Then
			If Len(Trim(CMRest.Text)) < 1 Or Len(Trim(EnRest.Text)) < 1 Then
				Call Beep()
				Call MsgBox("A Valid value must be entered for the rest information because the Rest Check Box is checked.", MsgBoxStyle.OkOnly, Security.Title)
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			' This is a linear scan from the first record. It stops at the first row whose
			' Description equals the combo text, or at EOF.
			Call DsTime.MoveFirst()
			Do Until DsTime.EOF OrElse CMRest.Text = DsTime.Fields("Description").Value
				Call DsTime.MoveNext()
			Loop 
			HCode = DsTime.Fields("Code").Value
			' A unit code of 0 ends Save silently, without any message and without writing
			' anything.
			If HCode = 0 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			' The Rest unit code goes into HCode2 and the amount into RCode2, which later become
			' Rest_Code and Rest. For example, an amount of 30 with a unit whose Code is 2 gives
			' Rest = 30 and Rest_Code = 2.
			HCode2 = HCode
			RCode2 = Val(EnRest.Text)
		Else
			HCode2 = 0
			RCode2 = 0
		End If
		
		' In the Hold section, HCode is only scratch. RCode keeps the unit code for Hold_Code and
		' HoldY keeps the amount for Hold.
		If CBHold.Checked = True Then
			If Len(Trim(CMHold.Text)) < 1 Or Len(Trim(EnHold.Text)) < 1 Then
				Call Beep()
				Call MsgBox("A Valid value must be entered for the hold information because the Hold Check Box is checked.", MsgBoxStyle.OkOnly, Security.Title)
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			Call DsTime.MoveFirst()
			Do Until DsTime.EOF OrElse CMHold.Text = DsTime.Fields("Description").Value
				Call DsTime.MoveNext()
			Loop 
			HCode = DsTime.Fields("Code").Value
			If HCode = 0 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			RCode = HCode
			HoldY = Val(EnHold.Text)
		Else
			RCode = 0
			HoldY = 0
		End If
		
		' Rate needs two amounts, EnRate and EnRate2, plus a unit. TCode becomes Rate_Code.
		If CBRate.Checked = True Then
			If Len(Trim(CmRate.Text)) < 1 Or Len(Trim(EnRate.Text)) < 1 Or Len(Trim(EnRate2.Text)) < 1 Then
				Call Beep()
				Call MsgBox("A Valid value must be entered for the rate information because the Rate Check Box is checked.", MsgBoxStyle.OkOnly, Security.Title)
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			Call DsTime.MoveFirst()
			Do Until DsTime.EOF OrElse CmRate.Text = DsTime.Fields("Description").Value
				Call DsTime.MoveNext()
			Loop 
			HCode = DsTime.Fields("Code").Value
			If HCode = 0 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Sub
			End If
			TCode = HCode
			RateY = Val(EnRate.Text)
			Rate2Y = Val(EnRate2.Text)
		Else
			TCode = 0
			RateY = 0
			Rate2Y = 0
		End If
		
		' Sets, repetitions and the times combo are required whether or not any box is checked.
		' CmRepetitions is not part of this blank check.
		If Len(Trim(EnSets.Text)) < 1 Or Len(Trim(EnRepetitions.Text)) < 1 Or Len(Trim(CmTimes.Text)) < 1 Then
			Call Beep()
			Call MsgBox("A Valid value must be entered into all fields before exercises can be updated.", MsgBoxStyle.OkOnly, Security.Title)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If
		' Unlike the scans above, this scan and the next one have no EOF condition. They end only
		' when a matching Description is found.
		Call DsRep.MoveFirst()
		Do Until DsRep.Fields("Description").Value = CmRepetitions.Text
			Call DsRep.MoveNext()
		Loop 
		TimeCode = DsRep.Fields("Code").Value
		Call DsTimes.MoveFirst()
		Do Until CmTimes.Text = DsTimes.Fields("Description").Value
			Call DsTimes.MoveNext()
		Loop 
		HCode = DsTimes.Fields("Code").Value
		TimesCode = HCode
		' HCode is reused to hold the dialog result. Answering No leaves both the registry and the
		' database untouched.
		HCode = MsgBox("Are you sure you wish to update all exercises of this exercise type?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "")
		If HCode = MsgBoxResult.No Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		End If
		
		' The defaults are saved before any query runs, so they persist even if the update that
		' follows fails.
		Call WriteDefaults()
		
		' Two filters are built side by side. FlagsC requires the selected type's flag to be
		' nonzero and every other flag to be zero, which matches exercises of that type alone.
		' NotNotes becomes "selected flag <> 0 and (", and NotFlagsC collects an OR of the other
		' flags being nonzero, which finds exercises with the selected type plus at least one
		' more.
		If RBMain.Checked = True Then
			SqlStr = "Select Exercise_Counter, Exercise_Code, Exercise_Description from Exercise where Pediatrics_Flag = 0 and "
			NotFlagsC = ""
			
			' For example, with Stretch selected, FlagsC starts "Stretch_Flag <> 0 and
			' Isometrics_Flag = 0 and …". NotNotes is "Stretch_Flag <> 0 and (", and NotFlagsC
			' begins "Isometrics_Flag <> 0 or Passive_Flag <> 0 or …".
			If RBStretch.Checked Then
				FlagsC = "Stretch_Flag <> 0"
				NotNotes = "Stretch_Flag <> 0 and ("
			Else
				FlagsC = "Stretch_Flag = 0"
				NotFlagsC = "Stretch_Flag <> 0 or "
			End If
			If RBIsometrics.Checked Then
				FlagsC = FlagsC & " and Isometrics_Flag <> 0"
				NotNotes = "Isometrics_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Isometrics_Flag = 0"
				NotFlagsC = NotFlagsC & "Isometrics_Flag <> 0 or "
			End If
			If RBPROM.Checked Then
				FlagsC = FlagsC & " and Passive_Flag <> 0"
				NotNotes = "Passive_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Passive_Flag = 0"
				NotFlagsC = NotFlagsC & "Passive_Flag <> 0 or "
			End If
			If RBStabilization.Checked Then
				FlagsC = FlagsC & " and Stabilization_Flag <> 0"
				NotNotes = "Stabilization_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Stabilization_Flag = 0"
				NotFlagsC = NotFlagsC & "Stabilization_Flag <> 0 or "
			End If
			If RBMobilization.Checked Then
				FlagsC = FlagsC & " and Mobilization_Flag <> 0"
				NotNotes = "Mobilization_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Mobilization_Flag = 0"
				NotFlagsC = NotFlagsC & "Mobilization_Flag <> 0 or "
			End If
			If RBAAROM.Checked Then
				FlagsC = FlagsC & " and Assisted_Flag <> 0"
				NotNotes = "Assisted_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Assisted_Flag = 0"
				NotFlagsC = NotFlagsC & "Assisted_Flag <> 0 or "
			End If
			If RBAROM.Checked Then
				FlagsC = FlagsC & " and Active_Flag <> 0"
				NotNotes = "Active_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Active_Flag = 0"
				NotFlagsC = NotFlagsC & "Active_Flag <> 0 or "
			End If
			If RBResisted.Checked Then
				' The Resisted type covers two columns, so an exercise counts as resisted when
				' either Resisted_Flag or Gym_Flag is nonzero.
				FlagsC = FlagsC & " and (Resisted_Flag <> 0 or Gym_Flag <> 0)"
				NotNotes = "(Resisted_Flag <> 0 or Gym_Flag <> 0) and ("
			Else
				FlagsC = FlagsC & " and Resisted_Flag = 0 and Gym_Flag = 0"
				NotFlagsC = NotFlagsC & "(Resisted_Flag <> 0 or Gym_Flag <> 0) or "
			End If
			If RBPlyometrics.Checked Then
				FlagsC = FlagsC & " and Plyometrics_Flag <> 0"
				NotNotes = "Plyometrics_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Plyometrics_Flag = 0"
				NotFlagsC = NotFlagsC & "Plyometrics_Flag <> 0 or "
			End If
			If RBCardioVascular.Checked Then
				FlagsC = FlagsC & " and Cardiovascular_Flag <> 0"
				NotNotes = "Cardiovascular_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Cardiovascular_Flag = 0"
				NotFlagsC = NotFlagsC & "Cardiovascular_Flag <> 0 or "
			End If
			If RBStatic.Checked Then
				FlagsC = FlagsC & " and Static_Flag <> 0"
				NotNotes = "Static_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Static_Flag = 0"
				NotFlagsC = NotFlagsC & "Static_Flag <> 0 or "
			End If
			' Unlike the other flags, an unselected Yoga type adds nothing to NotFlagsC. As a
			' result, the overlap query never tests Yoga_Flag.
			If RBYoga.Checked Then
				FlagsC = FlagsC & " and Yoga_Flag <> 0"
				NotNotes = "Yoga_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Yoga_Flag = 0"
			End If
			If RBDynamic.Checked Then
				FlagsC = FlagsC & " and Dynamic_Flag <> 0"
				NotNotes = "Dynamic_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Dynamic_Flag = 0"
				NotFlagsC = NotFlagsC & "Dynamic_Flag <> 0 or "
			End If
		Else
			' Pediatric exercises use the same exact-type and overlap scheme, but with their own
			' flag columns.
			SqlStr = "Select Exercise_Counter, Exercise_Code, Exercise_Description from Exercise where Pediatrics_Flag <> 0 and "
			NotFlagsC = ""
			
			If RBPStretch.Checked Then
				FlagsC = "PStretch_Flag <> 0"
				NotNotes = "PStretch_Flag <> 0 and ("
			Else
				FlagsC = "PStretch_Flag = 0"
				NotFlagsC = "PStretch_Flag <> 0 or "
			End If
			If RBPIsometric.Checked Then
				FlagsC = FlagsC & " and PIsometrics_Flag <> 0"
				NotNotes = "PIsometrics_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and PIsometrics_Flag = 0"
				NotFlagsC = NotFlagsC & "PIsometrics_Flag <> 0 or "
			End If
			If RBPPassive.Checked Then
				FlagsC = FlagsC & " and PPassive_Flag <> 0"
				NotNotes = "PPassive_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and PPassive_Flag = 0"
				NotFlagsC = NotFlagsC & "PPassive_Flag <> 0 or "
			End If
			If RBPStabilize.Checked Then
				FlagsC = FlagsC & " and PStabilization_Flag <> 0"
				NotNotes = "PStabilization_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and PStabilization_Flag = 0"
				NotFlagsC = NotFlagsC & "PStabilization_Flag <> 0 or "
			End If
			If RBPADL.Checked Then
				FlagsC = FlagsC & " and ADL_Flag <> 0"
				NotNotes = "ADL_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and ADL_Flag = 0"
				NotFlagsC = NotFlagsC & "ADL_Flag <> 0 or "
			End If
			If RBPMotor.Checked Then
				FlagsC = FlagsC & " and Motor_Flag <> 0"
				NotNotes = "Motor_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Motor_Flag = 0"
				NotFlagsC = NotFlagsC & "Motor_Flag <> 0 or "
			End If
			If RBPActive.Checked Then
				FlagsC = FlagsC & " and PActive_Flag <> 0"
				NotNotes = "PActive_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and PActive_Flag = 0"
				NotFlagsC = NotFlagsC & "PActive_Flag <> 0 or "
			End If
			If RBPResisted.Checked Then
				FlagsC = FlagsC & " and PResisted_Flag <> 0"
				NotNotes = "PResisted_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and PResisted_Flag = 0"
				NotFlagsC = NotFlagsC & "PResisted_Flag <> 0 or "
			End If
			
			If RBPSensory.Checked Then
				FlagsC = FlagsC & " and SMotor_Flag <> 0"
				NotNotes = "SMotor_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and SMotor_Flag = 0"
				NotFlagsC = NotFlagsC & "SMotor_Flag <> 0 or "
			End If
			If RBPSkills.Checked Then
				FlagsC = FlagsC & " and Skills_Flag <> 0"
				NotNotes = "Skills_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Skills_Flag = 0"
				NotFlagsC = NotFlagsC & "Skills_Flag <> 0 or "
			End If
			If RBPPositioning.Checked Then
				FlagsC = FlagsC & " and Positioning_Flag <> 0"
				NotNotes = "Positioning_Flag <> 0 and ("
			Else
				FlagsC = FlagsC & " and Positioning_Flag = 0"
				NotFlagsC = NotFlagsC & "Positioning_Flag <> 0 or "
			End If
		End If
		' When Yoga is selected, FlagsC is replaced by the Yoga flag alone. Yoga exercises then
		' match regardless of their other flags, and the overlap prompts are skipped further down.
		If RBYoga.Checked = True Then
			FlagsC = " Yoga_Flag <> 0"
		End If
		' This removes the trailing " or " (4 characters), so "A <> 0 or B <> 0 or " becomes "A <>
		' 0 or B <> 0". It relies on NotFlagsC ending with that suffix.
		NotFlagsC = NotFlagsC.Substring(0, Len(NotFlagsC) - 4)
		' NotNotes becomes the full overlap query: the SELECT prefix, then "selected flag <> 0 and
		' (", then the ORed flags, then ")".
		NotNotes = SqlStr & NotNotes & NotFlagsC & ")"
		SqlStr = SqlStr & FlagsC
		' TRec is opened first with the exact-type query, and its counters seed the UPDATE's IN
		' list.
		Call TRec.Open(SqlStr, DB, "", False)
		
		' The positions of the SET values matter: each Str value must pair with its column. Str
		' puts a leading space before nonnegative numbers, which SQL ignores.
		SqlStr = "Update Exercise_Text Set Rest = "
		SqlStr = SqlStr & Str(RCode2) & ", Rest_Code = "
		SqlStr = SqlStr & Str(HCode2) & ", Hold = "
		SqlStr = SqlStr & Str(HoldY) & ", Hold_Code = "
		SqlStr = SqlStr & Str(RCode) & ", Rate = "
		SqlStr = SqlStr & Str(RateY) & ", Rate2 = "
		SqlStr = SqlStr & Str(Rate2Y) & ", Rate_Code = "
		SqlStr = SqlStr & Str(TCode) & ", Sets = "
		' CDbl raises an error on non-numeric text for sets or repetitions, and that error ends
		' Save through DbError.
		SqlStr = SqlStr & Str(CDbl(EnSets.Text)) & ", Repetitions = "
		SqlStr = SqlStr & Str(CDbl(EnRepetitions.Text)) & ", Repetition_Code = "
		SqlStr = SqlStr & Str(TimeCode) & ",Times_Code = "
		' Only Exercise_Text rows whose Exercise_Code is 'E' are updated. Each counter is appended
		' with a trailing comma.
		SqlStr = SqlStr & Str(TimesCode) & " where Exercise_Code = 'E' and Exercise_Counter in ("
		Call TRec.MoveFirst()
		Do Until TRec.EOF = True
			SqlStr = SqlStr & Str(TRec.Fields(0).Value) & ","
			Call TRec.MoveNext()
		Loop 
		' The same recordset object is reopened with the overlap query, replacing the exact-type
		' result.
		Call TRec.Open(NotNotes, DB, "", False)
		' For each exercise that also carries another type, the user chooses whether to include
		' it. Only a Yes answer appends that exercise's counter.
		If TRec.EOF = False And (Not RBYoga.Checked) Then
			Call TRec.MoveFirst()
			Do Until TRec.EOF
				HCode = MsgBox(TRec.Fields(2).Value & " is listed under multiple exercise types.  Do you wish to change this exercises settings?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "")
				If HCode = MsgBoxResult.Yes Then
					SqlStr = SqlStr & Str(TRec.Fields(0).Value) & ","
				End If
				Call TRec.MoveNext()
			Loop 
		End If
		' The last character, the final comma, is dropped and the list is closed, so "in ( 12,
		' 15," becomes "in ( 12, 15)".
		SqlStr = SqlStr.Substring(0, Len(SqlStr) - 1)
		SqlStr = SqlStr & ")"
		Call DC.Execute(SqlStr)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Call TRec.Close()
		Exit Sub
DbError: 
		' Error 3021 resumes execution at the statement after the one that failed.
		If Err.Number = 3021 Then
			Resume Next
		End If
		' Error 3075 tells the user that nothing was changed, then resets the cursor and closes
		' TRec.
		If Err.Number = 3075 Then
			Call MsgBox("No exercises met the criteria.  No exercises were changed.", MsgBoxStyle.OkOnly, Security.Title)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Call TRec.Close()
			Exit Sub
		End If
		' Any other error shows its number and text and ends Save, with the cursor reset.
		Call MsgBox("Error in PBSave Click for FMDef. Error - " & Str(Err.Number) & ": " & ErrorToString, MsgBoxStyle.OkOnly, Security.Title)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' Shows the defaults WriteDefaults saved for the exercise type DefName.
	''' </summary>
	Private Sub GetDefaults(ByVal DefName As String)
		
		' The keys are DefName plus the same suffixes that WriteDefaults writes. Booleans are
		' stored as "True" or "False", and a missing key falls back to unchecked, blank or code
		' "0".
		CBRest.Checked = GetReg(DefName & "Rest", "False") = "True"
		EnRest.Text = GetReg(DefName & "EnRest", "")
		CMRest.Text = CodeDescription(DsTime, GetReg(DefName & "RestCode", "0"))
		CBHold.Checked = GetReg(DefName & "Hold", "False") = "True"
		EnHold.Text = GetReg(DefName & "EnHold", "")
		CMHold.Text = CodeDescription(DsTime, GetReg(DefName & "HoldCode", "0"))
		CBRate.Checked = GetReg(DefName & "Rate", "False") = "True"
		EnRate.Text = GetReg(DefName & "EnRate", "")
		EnRate2.Text = GetReg(DefName & "EnRate2", "")
		CmRate.Text = CodeDescription(DsTime, GetReg(DefName & "RateCode", "0"))
		EnSets.Text = GetReg(DefName & "Sets", "")
		EnRepetitions.Text = GetReg(DefName & "Repetitions", "")
		CmRepetitions.Text = CodeDescription(DsRep, GetReg(DefName & "Repetition_Code", "0"))
		CmTimes.Text = CodeDescription(DsTimes, GetReg(DefName & "TimesCode", "0"))
		
	End Sub
	
	''' <summary>
	''' The language 0 description of a code in one of the global unit lists, "" when none.
	''' </summary>
	Private Function CodeDescription(ByVal Ds As CADORecordset, ByVal Code As String) As String
		
		' Each list is scanned from the start, and the first row with a matching code and
		' LanguageCode 0 wins. Val makes the leading space that Str adds to stored codes harmless,
		' so " 3" matches 3.
		Ds.MoveFirst()
		Do Until Ds.EOF
			If Ds.Fields("Code").Value = Val(Code) And Ds.Fields("LanguageCode").Value = 0 Then Return Ds.Fields("Description").Value
			Ds.MoveNext()
		Loop
		Return ""
		
	End Function
	
	''' <summary>
	''' Maps the selected exercise type to a short prefix and stores the form's current values in
	''' the registry under that prefix. GetDefaults later reads the same keys back.
	''' </summary>
	Private Sub WriteDefaults()
		
		Dim DefName As String
		
		' The first checked radio button in this order decides the prefix. If none is checked,
		' DefName stays empty and the keys are written without a prefix.
		DefName = ""
		If RBMain.Checked = True Then
			If RBStretch.Checked = True Then
				DefName = "S"
			ElseIf RBIsometrics.Checked = True Then 
				DefName = "I"
			ElseIf RBPROM.Checked = True Then 
				DefName = "P"
			ElseIf RBStabilization.Checked = True Then 
				DefName = "ST"
			ElseIf RBMobilization.Checked = True Then 
				DefName = "M"
			ElseIf RBAAROM.Checked = True Then 
				DefName = "A"
			ElseIf RBAROM.Checked = True Then 
				DefName = "AR"
			ElseIf RBResisted.Checked = True Then 
				DefName = "R"
			ElseIf RBPlyometrics.Checked = True Then 
				DefName = "PL"
			ElseIf RBCardioVascular.Checked = True Then 
				DefName = "C"
			ElseIf RBYoga.Checked = True Then 
				DefName = "Y"
			ElseIf RBStatic.Checked = True Then 
				DefName = "SA"
			ElseIf RBDynamic.Checked = True Then 
				DefName = "D"
			End If
		Else
			If RBPADL.Checked = True Then
				DefName = "PA"
			ElseIf RBPMotor.Checked = True Then 
				DefName = "PM"
			ElseIf RBPSensory.Checked = True Then 
				DefName = "PS"
			ElseIf RBPActive.Checked = True Then 
				DefName = "PO"
			ElseIf RBPResisted.Checked = True Then 
				DefName = "PR"
			ElseIf RBPStabilize.Checked = True Then 
				DefName = "PT"
			ElseIf RBPIsometric.Checked = True Then 
				DefName = "PI"
			ElseIf RBPStretch.Checked = True Then 
				DefName = "PE"
			ElseIf RBPPassive.Checked = True Then 
				DefName = "PP"
			ElseIf RBPSkills.Checked = True Then 
				DefName = "PK"
			ElseIf RBPPositioning.Checked = True Then 
				DefName = "PN"
			End If
		End If
		' An unchecked section writes "False", "" and "0", so stale values from an earlier save
		' are not restored.
		If CBRest.Checked = True Then
			Call DsTime.MoveFirst()
			' This loop finds the DsTime row for the chosen description so that its Code can be
			' saved. Like the other scans in this method, it has no EOF stop.
			Do Until DsTime.Fields("Description").Value = CMRest.Text
				Call DsTime.MoveNext()
			Loop 
			Call SetReg(DefName & "Rest", "True")
			Call SetReg(DefName & "EnRest", EnRest.Text)
			' Str stores a positive code with a leading space, for example " 2". CodeDescription
			' strips that space through Val.
			Call SetReg(DefName & "RestCode", Str(DsTime.Fields("Code").Value))
		Else
			Call SetReg(DefName & "Rest", "False")
			Call SetReg(DefName & "EnRest", "")
			Call SetReg(DefName & "RestCode", "0")
		End If
		If CBHold.Checked = True Then
			Call DsTime.MoveFirst()
			Do Until DsTime.Fields("Description").Value = CMHold.Text
				Call DsTime.MoveNext()
			Loop 
			Call SetReg(DefName & "Hold", "True")
			Call SetReg(DefName & "EnHold", EnHold.Text)
			Call SetReg(DefName & "HoldCode", Str(DsTime.Fields("Code").Value))
		Else
			Call SetReg(DefName & "Hold", "False")
			Call SetReg(DefName & "EnHold", "")
			Call SetReg(DefName & "HoldCode", "0")
		End If
		If CBRate.Checked = True Then
			Call DsTime.MoveFirst()
			Do Until DsTime.Fields("Description").Value = CmRate.Text
				Call DsTime.MoveNext()
			Loop 
			Call SetReg(DefName & "Rate", "True")
			Call SetReg(DefName & "EnRate", EnRate.Text)
			Call SetReg(DefName & "EnRate2", EnRate2.Text)
			Call SetReg(DefName & "RateCode", Str(DsTime.Fields("Code").Value))
		Else
			Call SetReg(DefName & "Rate", "False")
			Call SetReg(DefName & "EnRate", "")
			Call SetReg(DefName & "EnRate2", "")
			Call SetReg(DefName & "RateCode", "0")
		End If
		
		' The repetition unit is looked up in DsRep, while the sets and repetitions amounts are
		' saved as typed.
		Call DsRep.MoveFirst()
		Do Until DsRep.Fields("Description").Value = CmRepetitions.Text
			Call DsRep.MoveNext()
		Loop 
		Call SetReg(DefName & "Sets", EnSets.Text)
		Call SetReg(DefName & "Repetitions", EnRepetitions.Text)
		Call SetReg(DefName & "Repetition_Code", Str(DsRep.Fields("Code").Value))
		
		Call DsTimes.MoveFirst()
		Do Until DsTimes.Fields("Description").Value = CmTimes.Text
			Call DsTimes.MoveNext()
		Loop 
		' Unlike the other codes, TimesCode is stored with CStr, so it has no leading space.
		' CodeDescription reads both forms back the same way through Val.
		Call SetReg(DefName & "TimesCode", CStr(DsTimes.Fields("Code").Value))
		
	End Sub
End Class
