Option Strict Off
Option Explicit On
''' <summary>
''' Form for editing an exercise's name, common name, office, search criteria, muscles and custom
''' criteria. The caller sets Exercise and the mode flags before showing it. AddFlag or
''' TranslateFlag gives a Next/Back wizard layout for a new exercise. ReviewFlag gives Next/Back
''' with the exercise picture. With neither flag set it is a plain edit form with OK/Cancel. The
''' caller reads BackFlag after the form closes.
''' </summary>
Friend Class FmCriteria
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the criteria checkbox groups. It is created in Load, so every method here that touches
	''' CSGroups depends on Load having run first.
	''' </summary>
	Dim CSGroups As CSearchGroups
	''' <summary>
	''' Dirty flag. The change handlers set it, and Load, CriteriaFromDatabase and a successful Save
	''' clear it. PBOk_Click reads it to decide whether to ask about saving.
	''' </summary>
	Dim Changed As Boolean
	''' <summary>
	''' Must be set by the caller before the form loads. Its Exercise_Counter and Exercise_Code pair
	''' is the key in every query on this form.
	''' </summary>
	Public Exercise As CExercise
	''' <summary>
	''' When set, PBOk_Click saves changes without asking, and Load uses the same wizard layout as
	''' AddFlag.
	''' </summary>
	Public TranslateFlag As Boolean = False
	''' <summary>
	''' While this is still True, the Closing handler reports every close as a step back.
	''' PBNext_Click clears it only after a successful insert.
	''' </summary>
	Public AddFlag As Boolean = False
	''' <summary>
	''' Output to the caller: True when the user went back or closed the wizard without finishing.
	''' </summary>
	Public BackFlag As Boolean = False
	Public ReviewFlag As Boolean = False

	''' <summary>
	''' Each of these handlers only marks the form dirty. Load resets Changed at its end because
	''' filling the fields raises these events.
	''' </summary>
	Private Sub EnCommon_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnCommon.TextChanged
		Changed = True
	End Sub

	Private Sub EnName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EnName.TextChanged
		Changed = True
	End Sub
	
	Private Sub LBCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBCustom.SelectedIndexChanged
		
		Changed = True
		
	End Sub
	
	Friend Sub CB_Click(ByVal sender As System.Object, ByVal E As System.EventArgs) Handles CBBoth.Click
		
		Changed = True
		
	End Sub
	
	Private Sub LBMuscles_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBMuscles.SelectedIndexChanged
		
		Changed = True
		
	End Sub

    Private Sub FmCriteria_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Recordset As New CADORecordset
        Dim SQL As String

        ' The groups must exist before CriteriaFromDatabase, ValidCriteria or any save runs,
        ' because all of them call into CSGroups.
        CSGroups = New CSearchGroups(-3, Me, 1, 70, 649, 380)
        Call CSGroups.SetStar("Body Area:", Me)
        Call CSGroups.SetStar("Exercise Type:", Me)
        CSGroups.SetTabOrder(3)

        ' The office field shows only when the Kindred, Physio or Matrix registry setting is
        ' "True" and Office is MASTER or ADMIN. The branches are tested in order, so with both
        ' Kindred and Matrix True the Kindred branch wins and the promote buttons stay hidden.
        If (IIf(GetReg("Kindred", "False") = "True", True, False) And (GetReg("Office", "MASTER") = "MASTER" Or GetReg("Office", "MASTER") = "ADMIN")) Then
            LOffice.Visible = True
            EnOffice.Visible = True
            PBPromote.Visible = False
            PBPromoteTop.Visible = False
        ElseIf (IIf(GetReg("Physio", "False") = "True", True, False) And (GetReg("Office", "MASTER") = "MASTER" Or GetReg("Office", "MASTER") = "ADMIN")) Then
            LOffice.Visible = True
            EnOffice.Visible = True
            PBPromote.Visible = False
            PBPromoteTop.Visible = False
        ElseIf (IIf(GetReg("Matrix", "False") = "True", True, False) And (GetReg("Office", "MASTER") = "MASTER" Or GetReg("Office", "MASTER") = "ADMIN")) Then
            LOffice.Visible = True
            EnOffice.Visible = True
            PBPromote.Visible = True
            PBPromoteTop.Visible = True
        Else
            LOffice.Visible = False
            EnOffice.Visible = False
            PBPromote.Visible = False
            PBPromoteTop.Visible = False
        End If
        ' Defaults to the registry office, or MASTER if none is stored. In review and edit modes
        ' CriteriaFromDatabase then overwrites it with the stored Office_Code.
        EnOffice.Text = GetReg("Office", "MASTER")
        'Add muscles to listbox
        DsMuscles.MoveFirst()
        Do While DsMuscles.EOF = False
            LBMuscles.Items.Add(DsMuscles.Fields("Muscle_Name").Value)
            DsMuscles.MoveNext()
        Loop

        'Get the custom critiera
        SQL = "Select Description from ExerciseCriteria order by Description"
        ' GetValues, SaveCustomCriteria and PBDelete_Click all find custom criteria by their
        ' Description text, so these list items double as lookup keys.
        Recordset.Open(SQL, DB, "", False)
        Do While Recordset.EOF = False
            LBCustom.Items.Add(Recordset.Fields("Description").Value)
            Recordset.MoveNext()
        Loop
        Recordset.Close()

        ' No existing row is read in add or translate mode. PBNext_Click creates the row.
        If AddFlag Or TranslateFlag Then
            GOptions.Visible = False
            PBOK.Visible = False
            PBCancel.Visible = False
            PBNext.Visible = True
            PBBack.Visible = True

        ElseIf ReviewFlag Then
            GOptions.Visible = False
            PBOK.Visible = False
            PBCancel.Visible = False
            PBNext.Visible = True
            PBBack.Visible = True

            ' Review mode loads the stored criteria, then hides the custom list and puts a picture
            ' viewer in the same spot.
            Call CriteriaFromDatabase()
            LExerciseNumber.Text = "#" & Str(Exercise.Exercise_Counter)
            LBMuscles.CheckOnClick = False
            LBCustom.Visible = False

            Dim ModPic As New Leadtools.WinForms.RasterImageViewer

            ModPic.Top = LBCustom.Top
            ModPic.Left = LBCustom.Left
            ' For "H" the viewer width matches the list and the height is 0.625 of it, so a
            ' 400-wide list gives a 400x250 viewer. "V" does the reverse from the list height. Any
            ' other value gives a square the size of the list height.
            If Exercise.Alignment = "H" Then
                ModPic.Width = LBCustom.Width
                ModPic.Height = LBCustom.Width * 0.625
            ElseIf Exercise.Alignment = "V" Then
                ModPic.Width = LBCustom.Height * 0.625
                ModPic.Height = LBCustom.Height
            Else
                ModPic.Width = LBCustom.Height
                ModPic.Height = LBCustom.Height
            End If
            Me.Controls.Add(ModPic)
            LoadPic(ModPic, PicPath & Exercise.Picture)
        Else
            PBNext.Visible = False
            PBBack.Visible = False
            Call CriteriaFromDatabase()
            LExerciseNumber.Text = "#" & Str(Exercise.Exercise_Counter)
        End If

        ' Filling the text boxes above raised the change handlers, so the form starts clean only
        ' because of this reset.
        Changed = False
    End Sub

    Private Sub PBBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBBack.Click
        BackFlag = True
        Me.Close()
    End Sub

    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		Help.ShowHelp(Me, HelpPath, "exercise_addcriteria.htm")
	End Sub
	
	''' <summary>
	''' In review mode this saves through SaveCriteria and closes. Otherwise it shows the picture
	''' step modally and, unless the user backed out of it, inserts the new exercise row with all
	''' criteria and modules in one INSERT, then writes the muscle and custom-criteria links. Any
	''' runtime error shows a message, closes the database and ends the program.
	''' </summary>
	Private Sub PBNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBNext.Click
		
		Dim CriteriaFields As String = ""
		Dim AddPic As FmAddPic
		' Used as the module counter from 0 to 25. Trim turns each value into the column suffix,
		' for example "Module7".
		Dim Exercise_Number As Single
		Dim SQL0, sql2 As String
		Dim CriteriaValues As String = ""

		On Error GoTo PBNext_Click_Error
		
		If Not ValidCriteria() Then
			Exit Sub
		End If
		
		If ReviewFlag Then
			' In review mode, text left in EnMod means a module was typed but never applied with
			' Button1, so Next stops here.
			If EnMod.Text <> "" Then
				MsgBox("Module not added.")
				Exit Sub
			End If
			If SaveCriteria() Then
				Me.Close()
			End If
		Else
			AddPic = New FmAddPic()
			AddPic.Exercise = Exercise
			AddPic.AddFlag = True
			AddPic.ShowDialog()
			If EnOffice.Text = "" Then
				EnOffice.Text = "MASTER"
			End If
			If AddPic.BackFlag = False Then
				' SQL0 collects the column names and sql2 the matching values in the same order.
				' Every piece ends with a comma so pieces can be appended freely.
				SQL0 = "Insert Into Exercise (Exercise_Counter, Exercise_Code, Exercise_Short_Description, "
				SQL0 = SQL0 & "Exercise_Description, Update_Date, Delete_Flag, Office_Code, Both_Flag, "
				SQL0 = SQL0 & "CommonName,"
				sql2 = ") Values (" & Str(Exercise.Exercise_Counter) & ",'" & Exercise.Exercise_Code
				' Delete_Flag is 0 for a new row. The date is formatted with the en-US culture
				' inside # marks, so the literal reads the same whatever the machine's locale is.
				sql2 = sql2 & "','E','" & Trim(DBQuote(EnName.Text)) & "', #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, 0, '" & Trim(DBQuote(EnOffice.Text)) & "',"
				' A checked box (CheckState 1) gives -1 and an unchecked one (0) gives "0".
				sql2 = sql2 & IIf(CBBoth.CheckState, "-1", "0") & ",'" & Trim(DBQuote(EnCommon.Text)) & "',"
				' Fills both ByRef strings with matching criteria column and value lists, which
				' are appended in the same position.
				Call CSGroups.GetInsertValues(CriteriaFields, CriteriaValues)
				SQL0 = SQL0 & CriteriaFields & ","
				sql2 = sql2 & CriteriaValues & ","
				'Modules
				If (Security.Program = "E" Or GetReg("Kindred", "False") = "True" Or GetReg("Matrix", "False") = "True" Or GetReg("Physio", "False") = "True") Then
					For Exercise_Number = 0 To 25
						If Security.GetModule(Exercise_Number) Then
							SQL0 = SQL0 & "Module" & Trim(Exercise_Number) & ","
							sql2 = sql2 & "-1" & ","
						ElseIf (GetReg("Kindred", "False") = "True" Or GetReg("Matrix", "False") = "True" Or GetReg("Physio", "False") = "True") Then
							SQL0 = SQL0 & "Module" & Trim(Exercise_Number) & ","
							sql2 = sql2 & "-1" & ","
						End If
					Next Exercise_Number
				End If
				' Drops the trailing comma from each half and joins them. sql2 already starts with
				' ") Values (", so "...,Module3" plus ") Values (...,-1" plus ")" forms a complete
				' statement.
				SQL0 = SQL0.Remove(Len(SQL0) - 1, 1) & sql2.Remove(Len(sql2) - 1, 1) & ")"
				DC.Execute(SQL0)
				Call SaveMuscles(LBMuscles, Exercise.Exercise_Counter, Exercise.Exercise_Code)
				Call SaveCustomCriteria()

                ' Cleared before Close so the Closing handler does not turn a finished add into a
                ' step back.
                AddFlag = False
				
				Me.Close()
			End If
			AddPic.Dispose()
		End If
		
		Exit Sub
' End terminates the whole program after the database is closed.
PBNext_Click_Error: 
		MsgBox("Error in Criteria Next. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
		CloseDB()
		End
	End Sub
	
	''' <summary>
	''' Closes the database before an error ends the program.
	''' </summary>
	Private Sub CloseDB()
		DB.Close()
	End Sub
	
	''' <summary>
	''' TranslateFlag saves without asking. Yes saves and closes only if the save succeeds, No
	''' closes and drops the edits, and Cancel keeps the form open.
	''' </summary>
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOK.Click
		Dim resp As Short
		
		If Changed = True Then
			If TranslateFlag Then
				resp = MsgBoxResult.Yes
			Else
				resp = MsgBox("The criteria has changed.  Do you wish to save the changes?", MsgBoxStyle.YesNoCancel, "")
			End If
			If resp = MsgBoxResult.Yes Then
				If SaveCriteria() = False Then Exit Sub
			ElseIf resp = MsgBoxResult.Cancel Then 
				Exit Sub
			End If
		End If
		
		Me.Close()
	End Sub
	
	''' <summary>
	''' Moves the exercise's office one level up, as given by GetMatrixParent, and writes it to the
	''' database at once, without waiting for Save. An empty parent means the office is already at
	''' the top.
	''' </summary>
	Private Sub PBPromote_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPromote.Click
		
		Dim Parent As String
		Dim SQL As String
		
		Parent = GetMatrixParent(EnOffice.Text)
		
		If Parent = "" Then
			MsgBox("You are already at the top.")
		Else
			SQL = "Update Exercise Set Office_Code = '" & Parent & "' where Exercise_Counter = "
			SQL = SQL & Exercise.Exercise_Counter & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
			DC.Execute(SQL)
			EnOffice.Text = Parent
		End If
		
	End Sub
	
	''' <summary>
	''' Writes the top-level office from GetMatrixTop straight to the database. Unlike
	''' PBPromote_Click, it has no check for already being at the top.
	''' </summary>
	Private Sub PBPromoteTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPromoteTop.Click
		
		Dim Parent As String
		Dim SQL As String
		
		Parent = GetMatrixTop
		
		SQL = "Update Exercise Set Office_Code = '" & Parent & "' where Exercise_Counter = "
		SQL = SQL & Exercise.Exercise_Counter & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
		DC.Execute(SQL)
		EnOffice.Text = Parent
		
	End Sub
	
	''' <summary>
	''' Reloads every field from the stored row, discarding unsaved edits.
	''' </summary>
	Private Sub PBRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBRestore.Click
		
		CriteriaFromDatabase()
		
	End Sub
	
	Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click
		
		If SaveCriteria() = True Then
			Changed = False
		End If
		
	End Sub
	
	''' <summary>
	''' Clears all criteria groups first so flags missing from the row do not linger, then fills the
	''' fields, criteria, custom criteria and muscles from the stored exercise. On error it shows a
	''' message, closes the database and ends the program.
	''' </summary>
	Private Sub CriteriaFromDatabase()
        Dim Recordset As New CADORecordset
        Dim i As Integer
        Dim SQL As String = ""
        Dim Query As String

        'Reset all controls
        On Error GoTo CriteriaToDatabase_Error
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Changed = False
        CSGroups.ClearCriteria()

        Query = "Select * from Exercise where Exercise_Counter = " & Str(Exercise.Exercise_Counter)
        Query = Query & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
        Recordset.Open(Query, DB, "", False)

        EnName.Text = Recordset.Fields("Exercise_Description").Value
        ' A null CommonName shows as an empty box.
        EnCommon.Text = IIf(IsDBNull(Recordset.Fields("CommonName").Value), "", Recordset.Fields("CommonName").Value)
        EnOffice.Text = Recordset.Fields("Office_Code").Value
        ' Maps the stored boolean to CheckState 1 (checked) or 0 (unchecked).
        CBBoth.CheckState = IIf(Recordset.Fields("Both_Flag").Value = True, 1, 0)

        ' Builds one "[Name] = 1, " entry for each column whose name ends in Flag, other than
        ' Both_Flag, whose value is True. For example, Arm_Flag True and Leg_Flag False give
        ' "[Arm_Flag] = 1, ". Null and False columns are skipped.
        For i = 0 To Recordset.Fields.Count - 1
            If Recordset.Fields(i).Name.EndsWith("Flag") And (Recordset.Fields(i).Name <> "Both_Flag") Then
                If IsDBNull(Recordset.Fields(i).Value) = False Then
                    If Recordset.Fields(i).Value = True Then
                        SQL = SQL & "[" & Recordset.Fields(i).Name & "] = 1, "
                    End If
                End If
            End If
        Next i
        CSGroups.SetCriteria(SQL)
        Call GetValues()
        Call CriteriaFromMuscles(LBMuscles, Exercise.Exercise_Counter, Exercise.Exercise_Code)

        Recordset.Close()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
CriteriaToDatabase_Error:
        If Err.Number > 0 Then
            MsgBox("Error in CriteriaFromDatabase. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
            CloseDB()
            End
        End If

        Recordset.Close()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
	
	''' <summary>
	''' Returns False, without touching the database, when validation fails. Otherwise it writes the
	''' base fields and the True half of the criteria in one UPDATE, then the False half in a second
	''' UPDATE, then rewrites the muscle and custom links. On error it shows the failing SQL and
	''' ends the program.
	''' </summary>
	Private Function SaveCriteria() As Boolean
		
		'Save fields to database
		Dim SQL0 As String
		Dim Recordset As New CADORecordset
		
		On Error GoTo SaveCriteria_Error
		
		If Not ValidCriteria() Then Exit Function
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		SQL0 = "Update Exercise Set " 
		SQL0 = SQL0 & "Exercise_Description = '" & Trim(DBQuote(EnName.Text)) & "', "
		SQL0 = SQL0 & "CommonName = '" & Trim(DBQuote(EnCommon.Text)) & "', "
		SQL0 = SQL0 & "Update_Date = #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, "
		SQL0 = SQL0 & "Office_Code = '" & Trim(DBQuote(EnOffice.Text)) & "', "
		
		' Any nonzero CheckState is stored as -1.
		If CBBoth.CheckState Then
			SQL0 = SQL0 & "Both_Flag = -1, "
		Else
			SQL0 = SQL0 & "Both_Flag = 0, "
		End If
		
		'criteria

        SQL0 = SQL0 & CSGroups.GetHalfUpdateCriteria(True)

        SQL0 = SQL0 & " where Exercise_Counter = " & Str(Exercise.Exercise_Counter)
		SQL0 = SQL0 & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"
		
		DC.Execute(SQL0)
		
		SQL0 = "Update Exercise Set "
		
		SQL0 = SQL0 & CSGroups.GetHalfUpdateCriteria(False)

        SQL0 = SQL0 & " where Exercise_Counter = " & Str(Exercise.Exercise_Counter)
        SQL0 = SQL0 & " and Exercise_Code = '" & Exercise.Exercise_Code & "'"

		DC.Execute(SQL0)
		
		' Requires the form to have been shown with an owner, whose caption is renamed to the
		' saved name.
		Me.Owner.Text = "View/Edit Exercise - " & EnName.Text
		Call SaveMuscles(LBMuscles, Exercise.Exercise_Counter, Exercise.Exercise_Code)
		Call SaveCustomCriteria()
		
		SaveCriteria = True
		System.Windows.Forms.Cursor.Current = Cursors.Default
		Exit Function
SaveCriteria_Error: 
		MsgBox("Error in SaveCriteria. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
        MsgBox(SQL0, MsgBoxStyle.OkOnly, Security.Title)
        CloseDB()
        End

	End Function
	
	''' <summary>
	''' Replaces the exercise's custom links: it deletes them all, then inserts one link per checked
	''' item, looking up each id by its Description. It always returns True.
	''' </summary>
	Private Function SaveCustomCriteria() As Boolean
		
		'Save custom fields to criteria link
		Dim i As Integer
		Dim Recordset As New CADORecordset
		Dim SQL0 As String
		
		SQL0 = "Delete from ExerciseCriteriaLink where Exercise_Counter = " & Exercise.Exercise_Counter
		SQL0 = SQL0 & " and Exercise_Code = '" & Exercise.Exercise_Code & "' "

		DC.Execute(SQL0)
		
		For i = 0 To LBCustom.CheckedItems.Count - 1
			SQL0 = "Select ExerciseCriteriaId from ExerciseCriteria where Description = '"
			SQL0 = SQL0 & LBCustom.CheckedItems(i) & "'"
			Recordset.Open(SQL0, DB, "", False)
			SQL0 = "Insert into ExerciseCriteriaLink (Exercise_Counter, Exercise_Code, "
			SQL0 = SQL0 & "ExerciseCriteriaId) Values (" & Exercise.Exercise_Counter & ", '"
			SQL0 = SQL0 & Exercise.Exercise_Code & "', " & Recordset.Fields("ExerciseCriteriaId").Value
			SQL0 = SQL0 & ") "
			DC.Execute(SQL0)
			Recordset.Close()
		Next i
		
		Return True
		
	End Function
	
	''' <summary>
	''' Replaces the exercise's muscle links by deleting them all and inserting one per checked
	''' item. Each Muscle_Number comes from finding the item's name in DsMuscles. Here Exercise is
	''' the counter value and shadows the form's Exercise field.
	''' </summary>
	Private Function SaveMuscles(ByRef LBList As CheckedListBox, ByVal Exercise As Short, ByVal Code As String) As Boolean
		
		Dim i As Short
		Dim datarow As DataRow
		Dim Insert As String

		DC.Execute("Delete from MELink where Exercise_Counter = " & Exercise & " and Exercise_Code = '" & Code & "'")
		For i = 0 To LBList.Items.Count - 1
			If LBList.GetItemChecked(i) Then
                DsMuscles.MoveFirst()
                datarow = DsMuscles.Find("Muscle_Name = '" & LBList.Items.Item(i) & "'")
				Insert = "Insert Into MELink (Muscle_Number, Exercise_Counter, Exercise_Code) "
				Insert = Insert & "VALUES (" & datarow.Item("Muscle_Number") & ","
				Insert = Insert & Exercise & ",'" & Code & "')"
				DC.Execute(Insert)
			End If
		Next i
		
		Return True

	End Function
	
	''' <summary>
	''' Walks the list and the ordered query together, advancing the query only on a match. For a
	''' list of Biceps, Deltoid, Triceps and a query returning Biceps, Triceps: Biceps is checked,
	''' Deltoid is unchecked, and Triceps is checked. Once the query runs out, every remaining item
	''' is unchecked.
	''' </summary>
	Private Function CriteriaFromMuscles(ByRef LBList As CheckedListBox, ByRef Exercise As Short, ByRef Code As String) As Boolean
		
		Dim SQL As String
		Dim Recordset As New CADORecordset
		Dim i As Short
		
		i = 0
		SQL = "Select Muscle_Name from Muscles, MELink where MELink.Muscle_Number = "
		SQL = SQL & "Muscles.Muscle_Number and MELink.Exercise_Counter = "
		SQL = SQL & Exercise & " and MELink.Exercise_Code = '" & Code & "' "
		SQL = SQL & "order by Muscle_Name"
		
		Recordset.Open(SQL, DB, "", False)
		
		Do While i <> LBList.Items.Count
			If Recordset.EOF Then
				LBList.SetItemChecked(i, False)
			ElseIf LBList.Items.Item(i) = Recordset.Fields("Muscle_Name").Value Then 
				LBList.SetItemChecked(i, True)
				Recordset.MoveNext()
			Else
				LBList.SetItemChecked(i, False)
			End If
			i = i + 1
		Loop 
		Recordset.Close()
		
		Return True
		
	End Function
	
	''' <summary>
	''' Runs the checks in order and returns False at the first failure after showing a message.
	''' Demo mode blocks every save. Duplicate names on other exercises only warn, and the user can
	''' still save by answering Yes.
	''' </summary>
	Private Function ValidCriteria() As Boolean
		
		Dim SQL As String
		Dim Recordset As New CADORecordset
		Dim resp As Short
		
		ValidCriteria = False
		
		If Security.Demo Then
			MsgBox("Exercise criteria may not be changed during the demo.  Please purchase the program in order to use this feature.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Function
		End If
		
		If Not CSGroups.HasOneFlag() Then
			MsgBox("At least one criteria must be specified for each exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Function
		End If
		
		If Not CSGroups.HasTypeFlag() Then
			MsgBox("An Exercise Type criteria must be specified for each exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Function
		End If
		
		' DeQuote is applied to the box text itself, so the cleaned names are what every later
		' query and save uses.
		EnName.Text = DeQuote(EnName.Text, True)
		EnCommon.Text = DeQuote(EnCommon.Text, True)
		
		If Len(Trim(EnName.Text)) < 1 Then
			MsgBox("An Exercise Name must be entered for this exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Function
		End If
		
		If Len(Trim(EnCommon.Text)) < 1 Then
			MsgBox("An Common Name must be entered for this exercise. Please note it may be the same as the Exercise Name.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Function
		End If
		
		' The office is required only when the field is visible, which depends on the registry
		' settings read in Load.
		If EnOffice.Visible And Len(Trim(EnOffice.Text)) < 1 Then
			MsgBox("Valid Office Code information must be entered for this exercise.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Function
		End If
		
		If Len(Trim(EnCommon.Text)) > 0 Then
			
			SQL = "Select Exercise_Description, Exercise_Counter from Exercise where CommonName = '"
			SQL = SQL & Trim(EnCommon.Text) & "' and Exercise_Counter <> " & Exercise.Exercise_Counter
			Recordset.Open(SQL, DB, "", False)
			
			If Recordset.EOF = False Then
				resp = MsgBox("This Common Name already exists for " & Recordset.Fields("Exercise_Counter").Value & " - " & Recordset.Fields("Exercise_Description").Value & " Exercise Number: " & Recordset.Fields("Exercise_Counter").Value & ". Do you wish to save the Exercise anyway?", MsgBoxStyle.YesNo, Security.Title)
				If resp = MsgBoxResult.No Then
					Recordset.Close()
					ValidCriteria = False
					Exit Function
				End If
			End If
			Recordset.Close()
			
		End If
		
		SQL = "Select Exercise_Description, Exercise_Counter from Exercise where Exercise_Description = '"
		SQL = SQL & Trim(EnName.Text) & "' and Exercise_Counter <> " & Exercise.Exercise_Counter
		Recordset.Open(SQL, DB, "", False)
		
		If Recordset.EOF = False Then
			resp = MsgBox("This Exercise Name already exists for " & Recordset.Fields("Exercise_Counter").Value & " - " & Recordset.Fields("Exercise_Description").Value & ", Exercise Number: " & Recordset.Fields("Exercise_Counter").Value & ". Do you wish to save the Exercise anyway?", MsgBoxStyle.YesNo, Security.Title)
			If resp = MsgBoxResult.No Then
				Recordset.Close()
				ValidCriteria = False
				Exit Function
			End If
		End If
		Recordset.Close()
		
		ValidCriteria = True
		
	End Function
	
	''' <summary>
	''' Adds a new custom criterion with id one above the current maximum, for example 8 after 7. An
	''' empty table gives a null Max and the id 1. Empty or cancelled input does nothing.
	''' </summary>
	Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click

        Dim temp As String = InputBox("Enter the name of the new search criteria.", "New Search Criteria")
        Dim Recordset As New CADORecordset
		Dim SQL As String
		Dim ID As Integer
        
        temp = DeQuote(temp, False)
		
		If Len(temp) < 1 Then
            Exit Sub
		Else
			SQL = "Select Max(ExerciseCriteriaId) from ExerciseCriteria"
			Recordset.Open(SQL, DB, "", False)
			If IsDBNull(Recordset.Fields(0).Value) Then
				ID = 1
			Else
                ID = Recordset.Fields(0).Value + 1
			End If
			Recordset.Close()
			SQL = "Insert into ExerciseCriteria (ExerciseCriteriaId, Description) Values ("
			SQL = SQL & ID & ", '" & temp & "')"
			DC.Execute(SQL)
			LBCustom.Items.Add(temp)
		End If
	End Sub
	
	''' <summary>
	''' Looks up the selected criterion's id by its Description and counts the exercises linked to
	''' it so the prompt can warn about them. On Yes it removes the criterion from ExerciseCriteria,
	''' ExerciseCriteriaLink and TabExerciseCriteria.
	''' </summary>
	Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
		
		Dim SQL As String
		Dim Recordset As New CADORecordset
		Dim resp As Integer
		Dim ID As Integer
		
		If LBCustom.SelectedIndex = -1 Then
			MsgBox("A custom item must be selected to be deleted.", MsgBoxStyle.OkOnly, Security.Title)
		Else
			SQL = "Select ExerciseCriteriaId from ExerciseCriteria where Description = '"
			SQL = SQL & LBCustom.SelectedItem & "'"
			Recordset.Open(SQL, DB, "", False)
			ID = Recordset.Fields("ExerciseCriteriaId").Value
			SQL = "Select Count(Exercise_Counter) from ExerciseCriteriaLink where "
			SQL = SQL & "ExerciseCriteriaId = " & ID
			Recordset.Close()
			Recordset.Open(SQL, DB, "", False)
			If Recordset.Fields(0).Value = 0 Then
				resp = MsgBox("Are you sure you want to delete the custom criteria?", MsgBoxStyle.YesNo, Security.Title)
			Else
                resp = MsgBox("Are you sure you want to delete the custom criteria? In This criteria will be removed permantely from " & Recordset.Fields(0).Value & " Exercises.", MsgBoxStyle.YesNo, Security.Title)
            End If
			Recordset.Close()
			If resp = MsgBoxResult.Yes Then
				SQL = "Delete from ExerciseCriteria where ExerciseCriteriaId = " & ID
				DC.Execute(SQL)
				SQL = "Delete from ExerciseCriteriaLink where ExerciseCriteriaId = " & ID
				DC.Execute(SQL)
				SQL = "Delete from TabExerciseCriteria where ExerciseCriteriaId = " & ID
				DC.Execute(SQL)
				LBCustom.Items.Remove(LBCustom.SelectedItem)
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Checks each custom criterion linked to this exercise by matching its Description to a list
	''' item. It only sets checks and never clears them.
	''' </summary>
	Private Sub GetValues()
		Dim i As Integer
		Dim Recordset As New CADORecordset
		Dim SQL As String
		
		SQL = "Select Description from ExerciseCriteria where ExerciseCriteriaId in ("
		SQL = SQL & "Select ExerciseCriteriaId from ExerciseCriteriaLink Where "
		SQL = SQL & "Exercise_Counter = " & Exercise.Exercise_Counter & " and "
		SQL = SQL & "Exercise_Code = '" & Exercise.Exercise_Code & "')"
		Recordset.Open(SQL, DB, "", False)
		Do While Recordset.EOF = False
			For i = 0 To LBCustom.Items.Count - 1
				If LBCustom.Items.Item(i) = Recordset.Fields("Description").Value Then
                    LBCustom.SetItemChecked(i, True)
                    Exit For
				End If
			Next 
			Recordset.MoveNext()
		Loop 
		Recordset.Close()
	End Sub

    ''' <summary>
    ''' While AddFlag is set, any close, including Cancel or the window's close box, reports
    ''' BackFlag to the caller.
    ''' </summary>
    Private Sub FmCriteria_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If AddFlag Then
            BackFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the column Module&lt;EnMod text&gt; to True for this exercise under code 'E'. Doubling
    ''' "]" keeps the typed text inside the bracketed column name. Clearing EnMod lets PBNext_Click
    ''' continue in review mode.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim SQL As String
        SQL = "Update Exercise Set [Module" & Replace(EnMod.Text, "]", "]]") & "] = True where Exercise_Code = "
        SQL = SQL & "'E' and Exercise_Counter = " & Exercise.Exercise_Counter
        DC.Execute(SQL)
        EnMod.Text = ""
    End Sub
End Class
