' Handles the delete, copy, criteria and help buttons of the exercise view form. Delete, copy and
' criteria all act on the shared Exercise object, whose Exercise_Counter and Exercise_Code pair
' identifies the current exercise across the Exercise, Picture, Exercise_Text, MELink and Protocol
' tables. Each of those three first passes a chain of guards (registry settings, the module 14
' check and ForceSaveFlag) and exits on the first one that fails. Deletion runs inside one
' transaction on DB, commits only after every related table is cleared, then closes the form.
' Copying allocates the next counter for the target code, clones the Picture, Exercise and MELink
' rows, builds an Exercise_Text row from the on-screen values, and then repoints Exercise at the
' copy so the form keeps showing it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class FmView
	Inherits System.Windows.Forms.Form
	
	Private Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDelete.Click
		Dim TempMyQuery As String
		Dim Answer As Short
		Dim Rs As New CADORecordset
		' Any runtime error jumps to the handler at the end, which reports the error number and
		' text and then ends the whole application via End.
		On Error GoTo PBDeleteErr1
		
		' When any of the three settings is "True", an office other than "MASTER" cannot delete
		' rows whose code is "E". GetReg's second argument is the default used when a setting is
		' absent, so a missing Office counts as "MASTER" and passes this check.
		If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Exercise.Exercise_Code = "E" Then
			MsgBox("Original exercises may not be deleted.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		' Module 14 is required only when Program is "E"; other program values skip this check.
		If Security.Program = "E" Then
			If Not Security.GetModule(14) Then
				MsgBox("Currently you may not delete the exercise because you do not own the Advanced Features Module. To purchase, contact your Sales representative, go to www.vendor.example or email sales@vendor.example.", MsgBoxStyle.OkOnly, Security.Title)
				Exit Sub
			End If
		End If
		
		' ForceSaveFlag must be set for this action; the same flag also selects the default-single
		' topic in PBHelp_Click.
		If Not ForceSaveFlag Then
			MsgBox("You may not delete this exercise.  The exercise must be selected from the main search screen in order to delete it.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		Answer = MsgBox("This action will delete the exercise permanently. Are you sure you want to delete the exercise?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "")
		If Answer = MsgBoxResult.No Then Exit Sub
		
		Cursor.Current = Cursors.WaitCursor
		
		' Every query and delete below is given DTrans, so the protocol removal and the row
		' deletions take effect together at Commit.
		DTrans = DB.BeginTransaction()
		
		' Rows are matched on counter and code together because counters are numbered per code
		' (see the Max query in PBCopy_Click), so the same counter can exist under "E" and "U".
		' Trim strips the leading space that Str adds to positive numbers: Str(42) gives " 42" and
		' Trim gives "42".
		TempMyQuery = "Select Count(*) from Protocol where Exercise_Counter = "
		TempMyQuery = TempMyQuery & Trim(Str(Exercise.Exercise_Counter)) & " and Exercise_Code = '"
		TempMyQuery = TempMyQuery & Exercise.Exercise_Code & "'"
		Rs.Open(TempMyQuery, DB, DTrans)
		' Only a non-null count above zero triggers the extra prompt; with no protocol references
		' the code goes straight to deleting the exercise rows.
		If Not IsDBNull(Rs.Fields(0).Value) Then
			If Rs.Fields(0).Value > 0 Then
				Answer = MsgBox("This exercise exists in " & Trim(Str(Rs.Fields(0).Value)) & " protocol(s).  Do you still wish to delete it?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Security.Title)
				If Answer = MsgBoxResult.No Then
					Rs.Close()
					' Declining rolls back the transaction and restores the cursor before leaving,
					' so nothing has been changed.
					DTrans.Rollback()
					Cursor.Current = Cursors.Default
					Exit Sub
				End If
				TempMyQuery = "Delete from Protocol where Exercise_Counter = "
				TempMyQuery = TempMyQuery & Trim(Str(Exercise.Exercise_Counter)) & " and Exercise_Code = '"
				TempMyQuery = TempMyQuery & Exercise.Exercise_Code & "'"
				DC.Execute(TempMyQuery, DTrans, False)
				
				' After the protocol rows are removed, this finds code "P" exercises whose
				' Exercise_Counter matches no Protocol.Protocol_Counter and deletes each one
				' within the same transaction.
				TempMyQuery = "SELECT DISTINCTROW Exercise.Exercise_Counter FROM Exercise LEFT JOIN "
				TempMyQuery = TempMyQuery & " Protocol ON Exercise.Exercise_Counter = Protocol.Protocol_Counter "
				TempMyQuery = TempMyQuery & " WHERE (Protocol.Protocol_Counter Is Null) and Exercise.Exercise_Code = 'P' "
				Rs.Open(TempMyQuery, DB, DTrans)
				Do While Not Rs.EOF
					TempMyQuery = "Delete from Exercise where Exercise_Code = 'P' and Exercise_Counter = " & Rs.Fields(0).Value
					DC.Execute(TempMyQuery, DTrans, False)
					Rs.MoveNext()
				Loop 
			End If
		End If
		Rs.Close()
		
		' These four deletes run in order within DTrans; an error in any of them jumps to the
		' handler before Commit is reached.
		TempMyQuery = "Delete From Exercise where Exercise_Counter = "
		TempMyQuery = TempMyQuery & Trim(Str(Exercise.Exercise_Counter)) & " and Exercise_Code = '"
		TempMyQuery = TempMyQuery & Exercise.Exercise_Code & "'"
		DC.Execute(TempMyQuery, DTrans, False)
		
		TempMyQuery = "Delete From Picture where Exercise_Counter = "
		TempMyQuery = TempMyQuery & Trim(Str(Exercise.Exercise_Counter)) & " and Exercise_Code = '"
		TempMyQuery = TempMyQuery & Exercise.Exercise_Code & "'"
		DC.Execute(TempMyQuery, DTrans, False)
		
		TempMyQuery = "Delete From Exercise_Text where Exercise_Counter = "
		TempMyQuery = TempMyQuery & Trim(Str(Exercise.Exercise_Counter)) & " and Exercise_Code = '"
		TempMyQuery = TempMyQuery & Exercise.Exercise_Code & "'"
		DC.Execute(TempMyQuery, DTrans, False)
		
		TempMyQuery = "Delete from MELink where Exercise_Counter = "
		TempMyQuery = TempMyQuery & Trim(Str(Exercise.Exercise_Counter)) & " and Exercise_Code = '"
		TempMyQuery = TempMyQuery & Exercise.Exercise_Code & "'"
		DC.Execute(TempMyQuery, DTrans, False)
		
		DTrans.Commit()
		' DeleteFlag is set only after a successful commit, just before the form closes.
		DeleteFlag = True
		Cursor.Current = Cursors.Default
		
		Me.Close()
		Exit Sub
PBDeleteErr1: 
		MsgBox("Error in Exercise View Delete. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	Private Sub PBCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCopy.Click
		Dim TRs As New CADORecordset
		Dim PicRs As New CADORecordset
		Dim ExRs As New CADORecordset
		Dim MERs As New CADORecordset
		Dim NewMERs As New CADORecordset
		Dim NewExRs As New CADORecordset
		Dim Erow As DataRow = Nothing
		Dim Prow As DataRow
		Dim Mrow As DataRow
		Dim Trow As DataRow
		Dim NewRs As New CADORecordset
		Dim FmNew As New FmNewExercise
		Dim I As Short
		Dim NewCounter As Short
		Dim TempMyQuery As String
		Dim Temp1 As String
		
		On Error GoTo PBCopyErr1
		
		' Temp1 keeps the source code so that a cancelled name dialog can restore
		' Exercise.Exercise_Code.
		Temp1 = Exercise.Exercise_Code
		If Security.Program = "E" Then
			If Not Security.GetModule(14) Then
				MsgBox("Currently you may not copy the exercise because you do not own the Advanced Features Module. To purchase, contact your Sales representative, go to www.vendor.example or email sales@vendor.example.", MsgBoxStyle.OkOnly, Security.Title)
				Exit Sub
			End If
		End If
		
		If Not ForceSaveFlag Then
			MsgBox("You may not copy this exercise. The exercise must be selected from the main search screen in order to copy it.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		If Not ValidScreen() Then Exit Sub
		' A negative counter belongs to an exercise that has not been saved, so there are no rows
		' to copy.
		If Exercise.Exercise_Counter < 0 Then
			MsgBox("Only saved exercises can be copied.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		Cursor.Current = Cursors.WaitCursor
		' The new counter is the highest existing counter for the target code plus one. The target
		' is "E" when GlobalMaster is set, otherwise "U". With a maximum of 57 the copy gets 58;
		' with no rows, Max returns NULL and the copy gets 1.
		TempMyQuery = "Select Max(Exercise_Counter) from Exercise where Exercise_Code = '"
		If GlobalMaster Then
			TempMyQuery = TempMyQuery & "E'"
		Else
			TempMyQuery = TempMyQuery & "U'"
		End If
		
		NewRs.Open(TempMyQuery, DB, "", False)
		If IsDBNull(NewRs.Fields(0).Value) Then
			NewCounter = 1
		Else
			NewCounter = NewRs.Fields(0).Value + 1
		End If
		NewRs.Close()
		
		' NewRs is reused to hold the source Picture row, whose fields are copied column by column
		' below.
		TempMyQuery = "Select * from Picture where Exercise_Counter = " & Str(Exercise.Exercise_Counter)
		TempMyQuery = TempMyQuery & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
		NewRs.Open(TempMyQuery, DB, "", False)
		
		TempMyQuery = "Select * from Exercise where Exercise_Counter = " & Str(Exercise.Exercise_Counter)
		TempMyQuery = TempMyQuery & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
		ExRs.Open(TempMyQuery, DB, "", False)
		
		' Counter -1 matches no saved row, so the query returns an empty recordset whose schema
		' supplies NewRow for the new row. The Picture, MELink and Exercise_Text opens below use
		' the same approach.
		TempMyQuery = "Select * from Exercise where Exercise_Counter = -1"
		NewExRs.Open(TempMyQuery, DB, "", False)
		
		' The name dialog repeats until the user cancels with an empty name or enters a name
		' different from the source description. An identical name shows a message and reopens the
		' dialog.
		Do 
			FmNew.ShowDialog(Me)
			If FmNew.ExName = "" Then
				NewExRs.Close()
				ExRs.Close()
				NewRs.Close()
				Exercise.Exercise_Code = Temp1
				Cursor.Current = Cursors.Default
				Exit Sub
			End If
			If FmNew.ExName = ExRs.Fields("Exercise_Description").Value Then
				MsgBox("The new exercise must have a different name than the source exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Else
				Erow = NewExRs.NewRow
				Erow.Item("Exercise_Description") = FmNew.ExName
				Erow.Item("CommonName") = FmNew.Common
			End If
			
		Loop Until FmNew.ExName <> "" And FmNew.ExName <> ExRs.Fields("Exercise_Description").Value
		TempMyQuery = "Select * from Picture where Exercise_Counter = -1"
		PicRs.Open(TempMyQuery, DB, "", False)
		Prow = PicRs.NewRow
		' Copies every Picture column by position and stamps Update_Date with the current time.
		' The counter and code are then overridden so the row belongs to the new exercise.
		For I = 0 To NewRs.Fields.Count - 1
			If NewRs.Fields(I).Name = "Update_Date" Then
				Prow.Item(I) = Now
			Else
				Prow.Item(I) = NewRs.Fields(I).Value
			End If
		Next 
		Prow.Item("Exercise_Counter") = NewCounter
		If GlobalMaster Then
			Prow.Item("Exercise_Code") = "E"
		Else
			Prow.Item("Exercise_Code") = "U"
		End If
		PicRs.Insert(Prow, "Picture")
		' All source columns are copied by index first. The assignments for description, common
		' name, office and key must come after this loop, or it would overwrite them.
		For I = 0 To ExRs.Fields.Count - 1
			Erow.Item(I) = ExRs.Fields(I).Value
		Next 
		Erow.Item("Exercise_Description") = FmNew.ExName
		Erow.Item("CommonName") = FmNew.Common
		' Office_Code comes from the Office registry setting, which is "MASTER" when unset.
		Erow.Item("Office_Code") = GetReg("Office", "MASTER")
		Erow.Item("Exercise_Counter") = NewCounter
		If GlobalMaster Then
			Erow.Item("Exercise_Code") = "E"
		Else
			Erow.Item("Exercise_Code") = "U"
		End If
		NewExRs.Insert(Erow, "Exercise")
		
		TempMyQuery = "Select * from MELink where Exercise_Counter = " & CStr(Exercise.Exercise_Counter)
		TempMyQuery = TempMyQuery & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
		MERs.Open(TempMyQuery, DB, "", False)
		
		TempMyQuery = "Select * from MELink where Exercise_Counter = -1"
		NewMERs.Open(TempMyQuery, DB, "", False)
		
		' From here on, Exercise holds the target code, so the Exercise_Text row below is keyed to
		' the copy. The loop sets the same value again for each link row.
		If GlobalMaster Then
			Exercise.Exercise_Code = "E"
		Else
			Exercise.Exercise_Code = "U"
		End If
		' Creates one new MELink row per source link, carrying only the new key and the
		' Muscle_Number.
		If Not MERs.EOF Then
			Do While Not MERs.EOF
				Mrow = NewMERs.NewRow
				Mrow.Item("Exercise_Counter") = NewCounter
				If GlobalMaster Then
					Mrow.Item("Exercise_Code") = "E"
					Exercise.Exercise_Code = "E"
				Else
					Mrow.Item("Exercise_Code") = "U"
					Exercise.Exercise_Code = "U"
				End If
				Mrow.Item("Muscle_Number") = MERs.Fields("Muscle_Number").Value
				NewMERs.Insert(Mrow, "MELink")
				MERs.MoveNext()
			Loop 
		End If
		' Once the counter is switched, Exercise refers to the copy for the rest of the form's
		' use.
		Exercise.Exercise_Counter = NewCounter
		
		' The text row is not copied from the source's Exercise_Text rows; it is built from the
		' current screen values with Language_Code 0.
		TempMyQuery = "Select * from Exercise_Text where Exercise_Counter = -1"
		TRs.Open(TempMyQuery, DB, "", False)
		Trow = TRs.NewRow()
		Trow.Item("Exercise_Counter") = Exercise.Exercise_Counter
		Trow.Item("Exercise_Code") = Exercise.Exercise_Code
		Trow.Item("Language_Code") = 0
		Trow.Item("Exercise_Text") = EnText.Text
		Trow.Item("Exercise_Special_Instructions") = EnSpecial.Text
		Trow.Item("Sets") = EnSets.Text
		Trow.Item("Repetitions") = EnRepetitions.Text
		' Each lookup walks its dataset from the first row until Description equals the combo
		' text, then stores that row's Code. This requires the combo text to be one of the
		' dataset's descriptions.
		DsRep.MoveFirst()
		Do While CmRepetitions.Text <> DsRep.Fields("Description").Value
			DsRep.MoveNext()
		Loop 
		Trow.Item("Repetition_Code") = DsRep.Fields("Code").Value
		DsTimes.MoveFirst()
		Do While CmTimes.Text <> DsTimes.Fields("Description").Value
			DsTimes.MoveNext()
		Loop 
		Trow.Item("Times_Code") = DsTimes.Fields("Code").Value
		' An unchecked box stores 0 for both the value and its unit code; a checked box stores the
		' text box value and the looked-up code. Rest, hold and rate all resolve against the same
		' DsTime dataset.
		If CBUse.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Trow.Item("Weight") = 0
			Trow.Item("Weight_Code") = 0
		Else
			Trow.Item("Weight") = EnUse.Text
			DsWeight.MoveFirst()
			Do While CmWeight.Text <> DsWeight.Fields("Description").Value
				DsWeight.MoveNext()
			Loop 
			Trow.Item("Weight_Code") = DsWeight.Fields("Code").Value
		End If
		If CBRest.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Trow.Item("Rest") = 0
			Trow.Item("Rest_Code") = 0
		Else
			Trow.Item("Rest") = EnRest.Text
			DsTime.MoveFirst()
			Do While CmRest.Text <> DsTime.Fields("Description").Value
				DsTime.MoveNext()
			Loop 
			Trow.Item("Rest_Code") = DsTime.Fields("Code").Value
		End If
		If CBHold.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Trow.Item("Hold") = 0
			Trow.Item("Hold_Code") = 0
		Else
			Trow.Item("Hold") = EnHold.Text
			DsTime.MoveFirst()
			Do While CmHold.Text <> DsTime.Fields("Description").Value
				DsTime.MoveNext()
			Loop 
			Trow.Item("Hold_Code") = DsTime.Fields("Code").Value
		End If
		If CBRate.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Trow.Item("Rate") = 0
			Trow.Item("Rate2") = 0
			Trow.Item("Rate_Code") = 0
		Else
			Trow.Item("Rate") = EnRate.Text
			Trow.Item("Rate2") = EnRate2.Text
			DsTime.MoveFirst()
			Do While CmRate.Text <> DsTime.Fields("Description").Value
				DsTime.MoveNext()
			Loop 
			Trow.Item("Rate_Code") = DsTime.Fields("Code").Value
		End If
		Trow.Item("Update_Date") = Now
		Trow.Item("Repetitions_Flag") = False
		TRs.Insert(Trow, "Exercise_Text")
		
		NewRs.Close()
		PicRs.Close()
		ExRs.Close()
		NewExRs.Close()
		MERs.Close()
		NewMERs.Close()
		TRs.Close()
		
		' The title and number label are refreshed to show the copy. For example, counter 58
		' displays as "# 58" because Str keeps its leading space.
		Me.Text = "View Exercise - " & FmNew.ExName
		LExerciseNumber.Text = "#" & Str(Exercise.Exercise_Counter)
		DeleteFlag = True
		Cursor.Current = Cursors.Default
		
		Exit Sub
		
PBCopyErr1: 
		MsgBox("Error in View Copy. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	Private Sub PBCriteria_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCriteria.Click
		Dim FmCriteria As FmCriteria

		' There are two guards: one for Matrix alone, and one for Kindred or Physio. Both stop
		' non-master offices from changing "E" exercises and show the same message.
		If GetReg("Matrix", "False") = "True" And GetReg("Office", "MASTER") <> "MASTER" And Exercise.Exercise_Code = "E" Then
			MsgBox("Original exercises may not be changed. To make changes copy the exercise and change the copied version.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		If (GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And Exercise.Exercise_Code = "E" Then
			MsgBox("Original exercises may not be changed. To make changes copy the exercise and change the copied version.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		If Security.Program = "E" Then
			If Not Security.GetModule(14) Then
				MsgBox("Currently you may not modify the exercise critera because you do not own the Advanced Features Module. To purchase, contact your Sales representative, go to www.vendor.example or email sales@vendor.example.", MsgBoxStyle.OkOnly, Security.Title)
				Exit Sub
			End If
		End If
		
		If Not ForceSaveFlag Then
			MsgBox("You may not modify criteria on this exercise. The exercise must be selected from the main search screen in order to modify criteria.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		' The dialog receives the Exercise object itself and is shown modally over this form.
		FmCriteria = New FmCriteria
		FmCriteria.Exercise = Exercise
		FmCriteria.ShowDialog(Me)
	End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		' The help topic is chosen by the first flag that is true, checked in the order AddFlag,
		' IsProtocol, ForceSaveFlag, with the edit topic as the fallback.
		If AddFlag Then
			Help.ShowHelp(Me, HelpPath, "exercise_add.htm")
		ElseIf IsProtocol Then 
			Help.ShowHelp(Me, HelpPath, "protocols_exercise_edit.htm")
		ElseIf ForceSaveFlag Then 
			Help.ShowHelp(Me, HelpPath, "exercises_defaultsingle.htm")
		Else
			Help.ShowHelp(Me, HelpPath, "exercise_edit.htm")
		End If
	End Sub
End Class
