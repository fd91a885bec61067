Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports TXTextControl

Friend Class FmPECrit
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set by the caller before the form loads: -1 opens the form to add a new topic, and any other
	''' value is the Text_Counter of an existing Standard_Text row to edit.
	''' </summary>
	Public ViewStand As Short
	Private DsCriteria As New CADORecordset
	''' <summary>
	''' Dirty flag: set by any checkbox change and cleared after a load or a save, so PBOk_Click
	''' knows whether to ask about saving.
	''' </summary>
	Private Changed As Boolean
	''' <summary>
	''' Pairs a checkbox caption with the Standard_Text column name that stores that topic's flag.
	''' </summary>
	Private Structure EdTopics
		Dim Name As String
		Dim Flag As String
	End Structure
	''' <summary>
	''' Declared with upper bound 21, so it has 22 slots; FormatETopics fills 0 to 20, and
	''' AddGroup's loop stops at 20, so slot 21 gets no checkbox.
	''' </summary>
	Private ETopics(21) As EdTopics
	
	''' <summary>
	''' Built at runtime by AddGroup; it holds only the topic checkboxes, which is why the For Each
	''' loops over G.Controls can type every item as CheckBox.
	''' </summary>
	Private G As GroupBox
	
	
	Private Sub FormatETopics()
		ETopics(0).Name = "ADL's"
		ETopics(0).Flag = "ADL_Flag"
		ETopics(1).Name = "Amputee"
		ETopics(1).Flag = "Amputee_Flag"
		ETopics(2).Name = "Aquatic"
		ETopics(2).Flag = "Aquatic_Flag"
		ETopics(3).Name = "Assist Device"
		ETopics(3).Flag = "Assist_Flag"
		ETopics(4).Name = "Cardiac"
		ETopics(4).Flag = "Cardiac_Flag"
		ETopics(5).Name = "Chiropractic"
		ETopics(5).Flag = "Chiropractic_Flag"
		ETopics(6).Name = "Exercise"
		ETopics(6).Flag = "Exercise_Flag"
		ETopics(7).Name = "Exercise Theory"
		ETopics(7).Flag = "ExerciseTherapy_Flag"
		ETopics(8).Name = "Misc"
		ETopics(8).Flag = "Misc_Flag"
		ETopics(9).Name = "Modalities"
		ETopics(9).Flag = "Modalities_Flag"
		ETopics(10).Name = "Orthopedics"
		ETopics(10).Flag = "Orthopedics_Flag"
		ETopics(11).Name = "Pathology"
		ETopics(11).Flag = "Pathology_Flag"
		ETopics(12).Name = "Pediatrics"
		ETopics(12).Flag = "Pediatrics_Flag"
		ETopics(13).Name = "Pilates"
		ETopics(13).Flag = "Pilates_Flag"
		ETopics(14).Name = "Positioning"
		ETopics(14).Flag = "Positioning_Flag"
		ETopics(15).Name = "Posture/Body Mech"
		ETopics(15).Flag = "Posture_Flag"
		ETopics(16).Name = "Spinal Cord Injury"
		ETopics(16).Flag = "Spinal_Flag"
		ETopics(17).Name = "Splinting"
		ETopics(17).Flag = "Splinting_Flag"
		ETopics(18).Name = "Transfers"
		ETopics(18).Flag = "Transfers_Flag"
		ETopics(19).Name = "Wheelchair"
		ETopics(19).Flag = "Wheelchair_Flag"
		ETopics(20).Name = "Yoga"
		ETopics(20).Flag = "Yoga_Flag"
	End Sub
	
	''' <summary>
	''' Lays the 21 checkboxes out in columns of three, filling each column top to bottom (tops 15,
	''' 34, 53) before moving right, so there are 7 columns; the group height is 3*19+15 = 72.
	''' </summary>
	Private Sub AddGroup()
		Dim Gr As System.Drawing.Graphics
		Dim I As Integer
		Dim LongestWidth, LongestRowNums As Integer
		Dim X As CheckBox
		Dim SectionWidth, SectionHeight As Integer
		SectionWidth = 10
		SectionHeight = 15
		LongestWidth = 0
		X = Nothing
		LongestRowNums = 3
		G = New GroupBox
		G.Name = "GEdTopics"
		G.Text = "Education Topics Criteria"
		G.Top = 45
		G.Left = 5
		G.Height = (LongestRowNums * 19) + 15
		FormatETopics()
		Gr = Me.CreateGraphics
		
		For I = 0 To ETopics.GetUpperBound(0) - 1
			X = New CheckBox
			X.Name = "CB" & CStr(I)
			X.Text = ETopics(I).Name
			X.Tag = ETopics(I).Flag
			X.Left = SectionWidth
			X.Top = SectionHeight
			' Width is the measured caption plus 23 pixels, so each box fits its own text.
			X.Width = Gr.MeasureString(ETopics(I).Name, X.Font).Width + 23
			X.Height = 17
			AddHandler X.CheckedChanged, AddressOf CB_CheckedChanged
			G.Controls.Add(X)
			If X.Width > LongestWidth Then LongestWidth = X.Width
			' After every third box the next column starts past the widest box of the current
			' column plus 5 pixels, and the top goes back to 15.
			If (I + 1) Mod LongestRowNums = 0 Then
				SectionWidth = SectionWidth + LongestWidth + 5
				SectionHeight = 15
				' The width is not reset after the last box (I = 20), so the line after the loop
				' can size the group from the last column's widest box.
				If Not I = ETopics.GetUpperBound(0) - 1 Then LongestWidth = 0
			Else
				SectionHeight = X.Top + X.Height + 2
			End If
		Next I
		G.Width = X.Left + LongestWidth + 5
		Gr.Dispose()
		Me.Controls.Add(G)
	End Sub
	
	Private Sub FmPECrit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The office field and promote buttons appear only when the Matrix setting is "True" and
		' the Office setting is MASTER or ADMIN.
		If GetReg("Matrix", "False") = "True" And (GetReg("Office", "MASTER") = "MASTER" Or GetReg("Office", "MASTER") = "ADMIN") Then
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
		EnOffice.Text = GetReg("Office", "MASTER")
		AddGroup()
		
		' Add mode shows only Next; edit mode hides Next and loads the stored row.
		If ViewStand = -1 Then
			PBSave.Visible = False
			PBRestore.Visible = False
			PBOk.Visible = False
			LOptions.Visible = False
			LNumber.Visible = False
		Else
			PBNext.Visible = False
			LNumber.Text = "# " & VB.Trim(Str(ViewStand))
			PopulateCriteria()
		End If
		G.TabIndex = 1
		EnName.Focus()
		' Reset last, so any checkbox events raised during setup do not count as user edits.
		Changed = False
	End Sub
	
	Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click
		Close()
	End Sub
	
	Private Sub PBHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBHelp.Click
		If ViewStand = -1 Then
			Help.ShowHelp(Me, HelpPath, "edtopic_add.htm")
		Else
			Help.ShowHelp(Me, HelpPath, "educationtopics.htm")
		End If
	End Sub
	
	Private Sub PBNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBNext.Click
		Dim Ds As New CADORecordset
		Dim MyValue As Short
		Dim EdFile As String
		Dim EdID As String
		Dim D As FmPatEd
        Dim X As CheckBox
        Dim Sql As String
		EdID = ""
        On Error GoTo ErrorHandler
        If Not ValidateCriteria() Then Exit Sub

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The new topic's counter is one more than the highest existing one, or 1 when the table
        ' is empty and Max returns null.
        Sql = "Select Max(Text_Counter) from Standard_Text"
        Ds.Open(Sql, DB, "", False)
        If IsDBNull(Ds.Fields(0).Value) Then
            MyValue = 1
        Else
            MyValue = Ds.Fields(0).Value + 1
        End If
		Ds.Close()
		' The negated counter is handed to FmPatEd; the row is inserted only if that dialog leaves
		' ViewStand positive.
		ViewStand = MyValue * -1
		Cursor.Current = System.Windows.Forms.Cursors.Default
		D = New FmPatEd
		D.ViewStand = ViewStand
		D.ShowDialog()
		FixFPU()
		ViewStand = D.ViewStand
		If ViewStand > 0 Then
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			' Zero-pads the counter to five digits, e.g. 42 gives "0000042", the last five
			' characters "00042", and the file name "PE00042".
			EdID = "00000" & VB.Trim(Str(MyValue))
			EdID = EdID.Substring(Len(EdID) - 5, 5)
			EdFile = "PE" & EdID
			EdID = ""
			Sql = "Insert Into Standard_Text (Text_Counter, Language_Code, Description, FileName, "
			Sql = Sql & "Update_Date, Office_Code, "
			' The loop appends a column name and a matching "-1, " value in the same order, so
			' columns and values line up; ValidateCriteria has already ensured at least one box is
			' checked.
			For Each X In G.Controls
				If X.Checked Then
					Sql = Sql & X.Tag & ", "
					EdID = EdID & "-1, "
				End If
			Next X
			' Removes the trailing ", " left by the loop before closing the column list.
			Sql = Sql.Substring(0, Len(Sql) - 2) & ") Values (" & Str(MyValue)
			Sql = Sql & ", 0, '" & VB.Trim(DBQuote(DeQuote(EnName.Text, True))) & "', '" & EdFile
			' The date is formatted with the en-US culture and wrapped in # delimiters, so the
			' text does not depend on the machine's regional settings.
			Sql = Sql & "', #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, '" & VB.Trim(DBQuote(EnOffice.Text)) & "', " & EdID
			Sql = Sql.Substring(0, Len(Sql) - 2) & ")"
			DC.Execute(Sql)
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Close()
		End If
		Exit Sub

ErrorHandler:
        ' After the message, End terminates the whole application, not just this form.
        MsgBox("Error in Education Topic Next Procedure. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
        End
    End Sub
	
	Private Sub PBOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBOk.Click
		Dim MyAnswer As Short
		' Cancel keeps the form open, Yes closes it only if the save succeeds, and No closes it
		' without saving.
		If Changed Then
			MyAnswer = MsgBox("Criteria changed. Do you wish to save the changes?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Security.Title)
			If MyAnswer = MsgBoxResult.Cancel Then
				Exit Sub
			ElseIf MyAnswer = MsgBoxResult.Yes Then 
				If Not SaveCriteria() Then
					Exit Sub
				End If
			End If
		End If
		Close()
	End Sub
	
	Private Sub PBRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBRestore.Click
		PopulateCriteria()
	End Sub
	
	Private Sub PBSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBSave.Click
		' The save result is not used; SaveCriteria reports its own validation and error messages.
		Dim Flag As Short
		Flag = SaveCriteria() = True
	End Sub
	
	Public Sub PopulateCriteria()

        On Error GoTo ErrorHandler
        Dim Sql As String
        Dim X As CheckBox

		' Reads the language-0 row for ViewStand and sets each checkbox from the column named in
		' its Tag, then clears the dirty flag.
		Sql = "Select * from Standard_Text where Text_Counter = " & Str(ViewStand)
		Sql = Sql & " and Language_Code = 0"
		' DsCriteria is created with the form, so this closes any recordset left open by an
		' earlier load (e.g. after Restore) before reopening.
		If Not DsCriteria Is Nothing Then
			DsCriteria.Close()
		End If
		DsCriteria.Open(Sql, DB, "", False)
		EnName.Text = DsCriteria.Fields("Description").Value
		EnOffice.Text = DsCriteria.Fields("Office_Code").Value
		For Each X In G.Controls
			If CBool(DsCriteria.Fields(X.Tag).Value) Then
				X.Checked = True
			Else
				X.Checked = False
			End If
		Next X
		Changed = False
		Exit Sub
ErrorHandler: 
		MsgBox("Error in Education Topic Criteria Populate. Error: " & Str(Err.Number) & " - " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
		End
	End Sub
	
	
	''' <summary>
	''' Returns False without touching the database when validation fails; otherwise it rewrites the
	''' name, date, office and every topic flag.
	''' </summary>
	Public Function SaveCriteria() As Boolean

        On Error GoTo ErrorHandler
        Dim Sql As String
        Dim X As CheckBox

		If Not ValidateCriteria() Then
			Exit Function
		End If
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Sql = "Update Standard_Text Set Description = '" & VB.Trim(DBQuote(DeQuote(EnName.Text, True))) & "', Update_Date = #" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & "#, Office_Code = '"
		Sql = Sql & VB.Trim(DBQuote(EnOffice.Text)) & "', "
		For Each X In G.Controls
			' CStr of CheckState writes 1 for a checked box and 0 for an unchecked one.
			Sql = Sql & X.Tag & " = " & CStr(X.CheckState) & ", "
		Next X
		Sql = Sql.Substring(0, Len(Sql) - 2) & " Where Text_Counter = " & Str(ViewStand)
		DC.Execute(Sql)
		Changed = False
		SaveCriteria = True
		Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Function
ErrorHandler: 
		MsgBox("Error in Save Education Topic Criteria. Error: " & Str(Err.Number) & " - " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
		End
	End Function
	
	''' <summary>
	''' Needs a non-blank name and at least one checked topic; the office code is checked only when
	''' its field is visible.
	''' </summary>
	Public Function ValidateCriteria() As Boolean
        Dim X As CheckBox
		Dim Flag As Boolean
		
		Flag = False
		If Len(VB.Trim(EnName.Text)) < 1 Then
			MsgBox("An Education Topic Name must be entered.", MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, Security.Title)
			Exit Function
		End If
		For Each X In G.Controls
			If X.Checked = True Then
				Flag = True
				Exit For
			End If
		Next X
		If Flag = False Then
			MsgBox("At least one criteria must be selected for all education topics.", MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, Security.Title)
			Exit Function
		End If
		If EnOffice.Visible And Len(VB.Trim(EnOffice.Text)) < 1 Then
			MsgBox("A valid Office Code must be entered.", MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, Security.Title)
			Exit Function
		End If
		ValidateCriteria = True
		Exit Function
	End Function
	
	
	Private Sub PBPromote_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPromote.Click
		Dim SaveOffice As String
		Dim Sql As String
		' An empty result from GetMatrixParent means the office has no parent.
		SaveOffice = GetMatrixParent(EnOffice.Text)
		If SaveOffice = "" Then
			MsgBox("You are already at the top.")
			Exit Sub
		End If
		' Writes the new office straight to the row without going through SaveCriteria, and leaves
		' the dirty flag unchanged.
		Sql = "Update Standard_Text Set Office_Code = '" & SaveOffice & "' where Text_Counter = "
		Sql = Sql & ViewStand
		DC.Execute(Sql)
		EnOffice.Text = SaveOffice
	End Sub
	
	Private Sub PBPromoteTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPromoteTop.Click
		Dim Office As String
		Dim Sql As String
		Office = GetMatrixTop()
		' Moves the row to the office returned by GetMatrixTop, with no check for an empty result.
		Sql = "Update Standard_Text Set Office_Code = '" & Office & "' where Text_Counter = "
		Sql = Sql & ViewStand
		DC.Execute(Sql)
		EnOffice.Text = Office
	End Sub
	
	
	''' <summary>
	''' Attached to every topic checkbox in AddGroup, so any tick or untick marks the form as
	''' changed.
	''' </summary>
	Private Sub CB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
		Changed = True
	End Sub
End Class
