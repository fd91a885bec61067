' Builds one tab page and runs it. On most TabIds it shows education-topic checkboxes whose flag
' columns become an OR query on Standard_Text. TabId -11 or -14 instead runs a fixed query as soon
' as the tab is set up. Results fill list LB while DsStandard holds the same rows in the same
' order, so every action on a list index (view, delete, double-click, Enter/Space, drop) walks
' DsStandard from its first row that many steps. Moving a row adds a topic to Exercises and to the
' parent form's LBSelect at matching positions. The constructor only adds the page; InitTab builds
' the controls, and Resize returns early until it has.
Option Strict Off
Option Explicit On

Public Class CTabTopic
	Implements ITab

	''' <summary>
	''' Name is the checkbox caption; Flag is the Standard_Text column name that reaches the query
	''' through the checkbox Tag.
	''' </summary>
	Private Structure EdTopics
		Dim Name As String
		Dim Flag As String
	End Structure

	''' <summary>
	''' Declared with upper bound 21, so there are 22 slots, but FormatETopics fills 0 to 20 and
	''' AddGroup stops at the upper bound minus one, so slot 21 is never read.
	''' </summary>
	Dim ETopics(21) As EdTopics
	Private G As System.Windows.Forms.GroupBox
	Dim TP As CTabControlCustom.custom_TabPage
	Dim LB As System.Windows.Forms.ListBox
	Private PBClear As System.Windows.Forms.Button
	Private PBView As System.Windows.Forms.Button
	Private PBDelete As System.Windows.Forms.Button
	''' <summary>
	''' Rows of the last query that ran; row N matches LB item N. It stays Nothing until a query
	''' runs, which MoveStandardRow checks for.
	''' </summary>
	Dim DsStandard As CADORecordset
	Dim Exercises As CExercises
	''' <summary>
	''' True when the tab control's parent is named "FmBase"; it gates the FBase menu reset and the
	''' picture-page rebuild.
	''' </summary>
	Dim IsFBase As Boolean
	''' <summary>
	''' Parent of the tab control, typed Object so LBSelect and ClearSelect are resolved at run
	''' time.
	''' </summary>
	Dim BForm As Object
	Dim TTip As System.Windows.Forms.ToolTip
	''' <summary>
	''' -11 and -14 give a fixed-list tab: no checkbox group, no Clear or Delete button, and Clear
	''' does nothing. Any other value gives the checkbox tab.
	''' </summary>
	Dim TabId As Short
	Dim Menu As System.Windows.Forms.ContextMenu
	Dim ABView As System.Windows.Forms.MenuItem
	Dim _Initialized As Boolean = False

	ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
		Get
			Initialized = _Initialized
		End Get
	End Property

	ReadOnly Property TPName() As String Implements ITab.TPName
		Get
			TPName = TP.Name
		End Get
	End Property

	''' <summary>
	''' Only on FBase: disables and unchecks its search-list, name-search and picture options and
	''' toolbar buttons 10, 11, 12, 14 and 15. On any other parent it changes nothing.
	''' </summary>
	Sub RefreshMenu() Implements ITab.RefreshMenu
		If Not (IsFBase) Then
		Else
            FBase.ABUndo.Enabled = False

            FBase.ABSearchList0.Enabled = False
            FBase.ABSearchList1.Enabled = False
            FBase.ABSearchList2.Enabled = False
            FBase.ABSearchList0.Checked = False
            FBase.ABSearchList1.Checked = False
            FBase.ABSearchList2.Checked = False
            FBase.CBList.Enabled = False
            FBase.CBPicNames.Enabled = False
            FBase.CBPics.Enabled = False
            FBase.CBList.Checked = False
            FBase.CBPicNames.Checked = False
            FBase.CBPics.Checked = False

            FBase._ABSearchName_0.Enabled = False
            FBase._ABSearchName_1.Enabled = False
            FBase.CBAnatomical.Enabled = False
            FBase.CBCommon.Enabled = False
            FBase._ABSearchName_0.Checked = False
            FBase._ABSearchName_1.Checked = False
            FBase.CBAnatomical.Checked = False
            FBase.CBCommon.Checked = False

            FBase.TBarMain.Buttons(10).Enabled = False
            FBase.TBarMain.Buttons(10).Pushed = False
            FBase.TBarMain.Buttons(11).Enabled = False
            FBase.TBarMain.Buttons(11).Pushed = False
            FBase.TBarMain.Buttons(12).Enabled = False
            FBase.TBarMain.Buttons(12).Pushed = False
            FBase.TBarMain.Buttons(14).Enabled = False
            FBase.TBarMain.Buttons(14).Pushed = False
            FBase.TBarMain.Buttons(15).Enabled = False
            FBase.TBarMain.Buttons(15).Pushed = False
        End If
	End Sub

	''' <summary>
	''' Swaps only the collection that MoveStandardRow adds topics to; the list and the recordset
	''' are left as they are.
	''' </summary>
	Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
		Exercises = Exers
	End Sub

	''' <summary>
	''' The index order here is the checkbox order, filled down each column and then across.
	''' </summary>
	Private Sub FormatETopics()
		ETopics(0).Name = "ADL"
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
		ETopics(8).Name = "Miscellaneous"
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
	''' Lays out 21 checkboxes in columns of Rows boxes each, each column as wide as its widest box
	''' plus 5. A page 700 or wider uses 3 rows: 7 columns and a group 3*19+15 = 72 high. Narrower
	''' pages use 6 rows: columns of 6, 6, 6 and 3, and a height of 129.
	''' </summary>
	Private Sub AddGroup()
		Dim X, MaxW, Rows As Integer
		Dim CurrentLeft As Integer = 10
		Dim CurrentTop As Integer = 15
		Dim G2 As System.Drawing.Graphics
		Dim CB As System.Windows.Forms.CheckBox
		MaxW = 0
		CB = Nothing
		Rows = 3
		If TP.Width < 700 Then
			Rows = 6
		End If
		G = New System.Windows.Forms.GroupBox
		G.Name = "GEdTopics"
		G.Text = "Education Topics Criteria:"
		G.Top = 10
		G.Height = Rows * 19 + 15
		G.ForeColor = System.Drawing.Color.Black
		FormatETopics()
		' The page's Graphics is only used to measure caption widths and is disposed before the
		' method ends.
		G2 = TP.CreateGraphics()
		For X = 0 To ETopics.GetUpperBound(0) - 1
			CB = New System.Windows.Forms.CheckBox
			CB.Name = "CB" & CStr(X)
			CB.Text = ETopics(X).Name
			CB.Tag = ETopics(X).Flag
			CB.Left = CurrentLeft
			CB.Top = CurrentTop
			CB.Width = CInt(G2.MeasureString(ETopics(X).Name, CB.Font).Width + 23)
			CB.Height = 17
			CB.ForeColor = System.Drawing.Color.Black
			AddHandler CB.Click, New System.EventHandler(AddressOf CB_Click)
			G.Controls.Add(CB)
			If CB.Width > MaxW Then MaxW = CB.Width
			' After every Rows-th box the next box starts a new column at the top. With Rows 3,
			' boxes 0 to 2 form column one and box 3 starts at CurrentLeft plus the widest of
			' those three plus 5.
			If (X + 1) Mod Rows = 0 Then
				CurrentLeft = CurrentLeft + MaxW + 5
				CurrentTop = 15
				' MaxW is kept after the very last box so the group width below can use the final
				' column's widest box.
				If X <> ETopics.GetUpperBound(0) - 1 Then MaxW = 0
			Else
				CurrentTop = CB.Top + CB.Height + 2
			End If
		Next X
		' CB is the last box added, so its Left plus the final column's width gives the group's
		' right edge; the group is then centered on the page.
		G.Width = CB.Left + MaxW + 5
		G.Left = (TP.Width - G.Width) \ 2
		G2.Dispose()
		TP.Controls.Add(G)
	End Sub

	''' <summary>
	''' Any checkbox click reruns the whole query from the current set of checked boxes.
	''' </summary>
	Private Sub CB_Click(ByVal sender As System.Object, ByVal E As System.EventArgs)
		Search()
	End Sub

	''' <summary>
	''' Adds one "&lt;criterion&gt; or " clause per checked box inside parentheses, then cuts the
	''' trailing " or " (4 characters) and closes the parenthesis. Example: with Aquatic and Yoga
	''' checked the filter ends "Language_Code = 0 And (Aquatic_Flag &lt;&gt; 0 or Yoga_Flag
	''' &lt;&gt; 0) order by Description". With nothing checked the list is emptied and no query
	''' runs, so DsStandard keeps its earlier rows.
	''' </summary>
	Private Sub Search()
		Dim Flag As Boolean
		Dim Sql As String
		Dim CB As System.Windows.Forms.CheckBox

		Flag = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Sql = "Select Text_Counter, Description, FileName, Office_Code from Standard_Text where "
		Sql = Sql & "Language_Code = 0 And ("
		If TabId = -14 Then
			Sql = Sql & "Text_Counter in (183,184,185) or "
			Flag = True
		ElseIf TabId = -11 Then
			Sql = Sql & "(Theraband_Flag <> 0 and Text_Counter not in (183,184,185)) or "
			Flag = True
		Else
			' Every control in G is a checkbox made by AddGroup, which is why the loop variable
			' can be typed CheckBox.
			For Each CB In G.Controls
				If CB.Checked Then
					'UPGRADE_WARNING: Couldn't resolve default property of object CB.Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Sql = Sql & CB.Tag & " <> 0 or "
					Flag = True
				End If
			Next
		End If
		Sql = Sql.Substring(0, Len(Sql) - 4) & ") order by Description"
		LB.Items.Clear()
		If Flag = False Then
			Exit Sub
		End If
		If DsStandard Is Nothing Then
			DsStandard = New CADORecordset
		End If
		DsStandard.Open(Sql, DB, "", False)
		' Items are added in recordset order; that order is what lets list indexes address
		' DsStandard rows later.
		Do While Not DsStandard.EOF
			LB.Items.Add((DsStandard.Fields("Description").Value))
			DsStandard.MoveNext()
		Loop 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Finds the recordset row by stepping from the first row to the list index and hands its
	''' Text_Counter to the edit form. Search then reruns so changes made in the dialog show up and
	''' LB and DsStandard stay aligned.
	''' </summary>
	Private Sub PBView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim X As Short

		X = 0
		If LB.SelectedIndex = -1 Then
			MsgBox("An Education Topic must be selected to be viewed.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If

        DsStandard.MoveFirst()
        Do Until X = LB.SelectedIndex
            X = X + 1
            DsStandard.MoveNext()
        Loop
        Dim FmPatEd1 As New FmPatEd
        FmPatEd1.ViewStand = CShort(DsStandard.Fields("Text_Counter").Value)
        FmPatEd1.ShowDialog()
        FmPatEd1.Dispose()
        Search()
        FixFPU()
    End Sub


    ''' <summary>
    ''' Deletes the selected Standard_Text row after confirmation. If protocols reference it with
    ''' Standard_Flag True, the user is asked again. Those protocol rows are then removed, followed
    ''' by code 'P' exercises left with no matching protocol. Any runtime error shows a message, and
    ''' End then stops the whole application.
    ''' </summary>
    Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim RetVal As Short
        Dim Std As CADORecordset
        Dim Sql As String
        Dim X As Short

        Std = New CADORecordset
        On Error GoTo ErrHandler
        If LB.SelectedIndex < 0 Then
            MsgBox("A education topic row must be selected before it can be deleted.", MsgBoxStyle.OKOnly, Security.Title)
            Exit Sub
        End If
        RetVal = MsgBox("This action will remove the education topic from your program permanently. Are you sure you wish to delete this item?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Security.Title)
        If RetVal = MsgBoxResult.No Then Exit Sub
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        DsStandard.MoveFirst()
        X = 0
        Do Until X = LB.SelectedIndex
            X = X + 1
            DsStandard.MoveNext()
        Loop
        ' Rows whose Office_Code is MASTER are protected when any of the Matrix, Kindred or Physio
        ' settings is "True" and the Office setting is not MASTER.
        If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" And DsStandard.Fields("Office_Code").Value = "MASTER" Then
            MsgBox("Original Education Topics may not be deleted.", MsgBoxStyle.OKOnly, Security.Title)
            Exit Sub
        End If

        'UPGRADE_WARNING: Format of Null value of property DsStandard.Fields().Value has changed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        Sql = "Select Count(*) from Protocol where Exercise_Counter = " & Trim(Str(DsStandard.Fields("Text_Counter").Value)) & " and Standard_Flag = True"
        Std.Open(Sql, DB, "", False)
        ' A null count skips the protocol cleanup and goes straight to deleting the topic.
        If Not IsDBNull(Std.Fields(0).Value) Then
            If Std.Fields(0).Value > 0 Then
                RetVal = MsgBox("This Education Topic exists in " & Trim(Str(Std.Fields(0).Value)) & " protocol(s).  Do you still wish to delete it?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Security.Title)
                If RetVal = MsgBoxResult.No Then
                    Std.Close()
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
                'UPGRADE_WARNING: Format of Null value of property DsStandard.Fields().Value has changed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                Sql = "Delete from Protocol where Exercise_Counter = " & Trim(Str(DsStandard.Fields("Text_Counter").Value)) & " and Standard_Flag = True"
                DC.Execute(Sql)
                ' The left join keeps Exercise rows whose Exercise_Counter has no matching
                ' Protocol_Counter; each such 'P' row is deleted one at a time.
                Sql = "SELECT DISTINCTROW Exercise.Exercise_Counter FROM Exercise LEFT JOIN "
                Sql = Sql & " Protocol ON Exercise.Exercise_Counter = Protocol.Protocol_Counter "
                Sql = Sql & " WHERE (Protocol.Protocol_Counter Is Null) and Exercise.Exercise_Code = 'P' "
                Std.Open(Sql, DB, "", False)
                Do While Not Std.EOF
                    Sql = "Delete from Exercise where Exercise_Code = 'P' and Exercise_Counter = " & Std.Fields(0).Value
                    DC.Execute(Sql)
                    Std.MoveNext()
                Loop
            End If
        End If
        Std.Close()
        'UPGRADE_WARNING: Format of Null value of property DsStandard.Fields().Value has changed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
        Sql = "Delete from Standard_Text where Text_Counter = " & DsStandard.Fields("Text_Counter").Value
        DC.Execute(Sql)
        Search()
        'UPGRADE_WARNING: Couldn't resolve default property of object BForm.ClearSelect(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        BForm.ClearSelect()
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ErrHandler:
        MsgBox("Error in Education Topic Delete. Error: " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OKOnly, Security.Title)
        End
    End Sub

	Sub Undo() Implements ITab.Undo
	End Sub

	''' <summary>
	''' Empties the list and unchecks every box, but DsStandard still holds the previous rows.
	''' </summary>
	Sub Clear() Implements ITab.Clear
		Dim CB As System.Windows.Forms.CheckBox

		' keep citracool from clearing the flags and list box
		If TabId = -11 Or TabId = -14 Then Exit Sub

		LB.Items.Clear()
		For Each CB In G.Controls
			CB.Checked = False
		Next
	End Sub

	Private Sub PBClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Clear()
	End Sub

	''' <summary>
	''' Stacks the buttons down the right side starting at LB.Top: View at LB.Top, Clear 49 below
	''' it, Delete 98 below it (39 high with 10 gaps). Left is TP.Width-73, 10 pixels past the
	''' list's right edge at TP.Width-83. Fixed-list tabs get only View, so PBClear and PBDelete
	''' stay Nothing there.
	''' </summary>
	Private Sub AddButtons()
		'View-Edit
		PBView = New System.Windows.Forms.Button
		PBView.AccessibleDescription = "View Edit"
		PBView.BackColor = System.Drawing.Color.Silver
		PBView.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
		PBView.Name = "PBView"
		PBView.Width = 63
		PBView.Height = 39
		PBView.Left = TP.Width - PBView.Width - 10
		PBView.Top = LB.Top
		PBView.Image = My.Resources.Resources.view_edit_63x39
		AddHandler PBView.Click, New System.EventHandler(AddressOf PBView_Click)
		If GetReg("Bubble", "True") = "True" Then
			TTip.SetToolTip(PBView, "View the selected topic")
		End If
		TP.Controls.Add(PBView)

		'Clear
		If Not (TabId = -11 Or TabId = -14) Then
			PBClear = New System.Windows.Forms.Button
			PBClear.AccessibleDescription = "Clear"
			PBClear.Name = "PBClear"
			PBClear.BackColor = System.Drawing.Color.Silver
			PBClear.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
			PBClear.Width = 63
			PBClear.Height = 39
			PBClear.Left = TP.Width - PBClear.Width - 10
			PBClear.Top = LB.Top + PBClear.Height + 10
			PBClear.Image = My.Resources.Resources.clear_63x39
			AddHandler PBClear.Click, New System.EventHandler(AddressOf PBClear_Click)
			If GetReg("Bubble", "True") = "True" Then
				TTip.SetToolTip(PBClear, "Clear topics and criteria")
			End If

			TP.Controls.Add(PBClear)

			'Delete
			PBDelete = New System.Windows.Forms.Button
			PBDelete.AccessibleDescription = "Delete"
			PBDelete.BackColor = System.Drawing.Color.Silver
			PBDelete.Name = "PBDelete"
			PBDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
			PBDelete.Width = 63
			PBDelete.Height = 39
			PBDelete.Left = TP.Width - PBDelete.Width - 10
			PBDelete.Top = LB.Top + PBDelete.Height * 2 + 20
			PBDelete.Image = My.Resources.Resources.delete_63x39
			AddHandler PBDelete.Click, New System.EventHandler(AddressOf PBDelete_Click)
			If GetReg("Bubble", "True") = "True" Then
				TTip.SetToolTip(PBDelete, "Delete the selected Topic")
			End If

			TP.Controls.Add(PBDelete)
		End If
	End Sub

	''' <summary>
	''' For checkbox tabs G must already exist, because the list starts 10 below the group. The list
	''' fills the rest of the page's height and leaves 93 pixels on the right for the buttons.
	''' </summary>
	Private Sub AddLB()
		LB = New System.Windows.Forms.ListBox
		LB.BackColor = System.Drawing.Color.Silver
		LB.Left = 10
		If TabId = -11 Or TabId = -14 Then
			LB.Top = 10
		Else
			LB.Top = G.Top + G.Height + 10
		End If
		LB.Width = TP.Width - 93
		LB.Height = TP.Height - LB.Top - 10
		LB.ForeColor = System.Drawing.Color.Black
		TP.Controls.Add(LB)
		AddHandler LB.DoubleClick, New System.EventHandler(AddressOf LB_DoubleClick)
		AddHandler LB.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf LB_MouseDown)
		AddHandler LB.KeyDown, New System.Windows.Forms.KeyEventHandler(AddressOf LB_KeyDown)
		AddHandler LB.GiveFeedback, New System.Windows.Forms.GiveFeedbackEventHandler(AddressOf LB_GiveFeedback)
		If GetReg("Bubble", "True") = "True" Then
			TTip.SetToolTip(LB, "Double clicking or using the space bar will move the topic to the Print List. Using the arrow keys on the keyboard allows quick movement through the topics")
		End If
	End Sub

	Private Sub ABViewEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		PBView_Click(Me, Nothing)
	End Sub

	''' <summary>
	''' View/Edit is enabled only while a row is selected.
	''' </summary>
	Private Sub MMSelect_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
		If LB.SelectedIndex = -1 Then
			ABView.Enabled = False
		Else
			ABView.Enabled = True
		End If
	End Sub

	Private Sub AddMenu()
		Menu = New System.Windows.Forms.ContextMenu
		AddHandler Menu.Popup, New System.EventHandler(AddressOf MMSelect_Popup)
		ABView = New System.Windows.Forms.MenuItem("View/Edit")
		AddHandler ABView.Click, New System.EventHandler(AddressOf ABViewEdit_Click)
		Menu.MenuItems.Add(ABView)
		LB.ContextMenu = Menu
	End Sub

	''' <summary>
	''' Shows PicCursor instead of the default drag cursors while a drag started in LB_MouseDown is
	''' under way.
	''' </summary>
	Private Sub LB_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
		e.UseDefaultCursors = False
		Cursor.Current = PicCursor
	End Sub

	''' <summary>
	''' Only creates the empty page, sized to the tab control's display rectangle, and adds it; the
	''' controls come from InitTab.
	''' </summary>
	Sub New(ByVal TId As Short, ByRef TB As CTabControlCustom, ByRef Exers As CExercises)
		TabId = TId
		Exercises = Exers
		TP = New CTabControlCustom.custom_TabPage
        TP.TabForeColor = System.Drawing.Color.Maroon
		If TabId = -14 Then
			TP.Text = "Biofreeze® Info"
			TP.Name = "TPBiofreezeInfo"
		ElseIf TabId = -11 Then
			TP.Text = "Thera-Band® Info"
			TP.Name = "TPTBandInfo"
		Else
			TP.Text = "Ed. Topics"
			TP.Name = "TPEducationTopics"
		End If
		TP.Width = TB.DisplayRectangle.Width
		TP.Height = TB.DisplayRectangle.Height
		TP.BackColor = System.Drawing.Color.Silver
		If TB.Parent.Name = "FmBase" Then
			IsFBase = True
		Else
			IsFBase = False
		End If
		BForm = TB.Parent
		TB.TabPages.Add(TP)
	End Sub

	''' <summary>
	''' Order matters. The tooltip exists before controls set tips. The group comes before the list,
	''' which is placed under G. The list comes before the buttons and the menu, which use LB.Top
	''' and attach to LB. Fixed-list tabs query at once because they have no checkboxes to start a
	''' search.
	''' </summary>
	Sub InitTab() Implements ITab.InitTab
		TTip = New System.Windows.Forms.ToolTip
		If Not (TabId = -11 Or TabId = -14) Then
			AddGroup()
		End If
		AddLB()
		AddButtons()
		AddMenu()
		If TabId = -11 Or TabId = -14 Then
			Search()
		End If
		_Initialized = True
	End Sub

	''' <summary>
	''' S is a list index as decimal text, the form LB_MouseDown puts in the drag data. Other
	''' text, e.g. dropped from another program, is ignored.
	''' </summary>
	Overloads Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow
		If IsNumeric(S) Then MoveStandardRow(CShort(CInt(S)), Location)
	End Sub

	''' <summary>
	''' Steps DsStandard to row Index as PBView does. Location -1 appends the topic to Exercises and
	''' LBSelect and selects the new last item. Any other Location inserts at that position in both,
	''' so the two stay in the same order. With no recordset yet, or Index -1 (no selection),
	''' nothing happens.
	''' </summary>
	Overloads Sub MoveStandardRow(ByVal Index As Short, ByVal Location As Short)
		Dim X As Short
		Dim T As CTopic

		If DsStandard Is Nothing Or Index = -1 Then Exit Sub
		DsStandard.MoveFirst()
		X = 0
		Do Until X = Index
			DsStandard.MoveNext()
			X = X + 1
		Loop
		If Location = -1 Then
			T = Exercises.AddTopic(DsStandard.Fields("Text_Counter").Value)
			T.Description = DsStandard.Fields("Description").Value
			BForm.LBSelect.Items.Add(DsStandard.Fields("Description").Value)
			'UPGRADE_WARNING: Couldn't resolve default property of object BForm.LBSelect.ListIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
		Else
			T = Exercises.InsertTopic(DsStandard.Fields("Text_Counter").Value, Location)
			T.Description = DsStandard.Fields("Description").Value
			BForm.LBSelect.Items.Insert(Location, DsStandard.Fields("Description").Value)
			'UPGRADE_WARNING: Couldn't resolve default property of object BForm.LBSelect.ListIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			BForm.LBSelect.SelectedIndex = Location
		End If
		If IsFBase Then
			' On FBase the picture page is rebuilt with argument -1 after every move.
			FBase.CPicSelect.BuildPage(-1)
		End If
		' Focus goes back to LB so keyboard moves can continue.
		LB.Focus()
	End Sub

	Private Sub LB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
		MoveStandardRow(CShort(LB.SelectedIndex), -1)
	End Sub

	Private Sub LB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		Dim KeyCode As Short = e.KeyCode
		' Return or Space on a selected row appends it, just like a double-click.
		If (KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Space) And sender.SelectedIndex > -1 Then
			MoveStandardRow(CShort(LB.SelectedIndex), -1)
		End If
	End Sub

	''' <summary>
	''' Every left press starts a copy drag whose data is the selected index as text; MoveSearchRow
	''' on the drop side turns it back into a row. With no selection the data is "-1", which
	''' MoveStandardRow ignores. DoDragDrop returns only when the drag ends, and on the second click
	''' of a double-click the row is then appended.
	''' </summary>
	Private Sub LB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		If e.Button = System.Windows.Forms.MouseButtons.Left Then
			'UPGRADE_WARNING: Couldn't resolve default property of object sender.ListIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			sender.DoDragDrop(CStr(sender.SelectedIndex), System.Windows.Forms.DragDropEffects.Copy)
		End If
		If e.Clicks = 1 Then
			Exit Sub
		End If
		If e.Clicks = 2 Then
			MoveStandardRow(CShort(LB.SelectedIndex), -1)
		End If
	End Sub

	''' <summary>
	''' Centers the list on pages wider than 750: X is half the excess. For example, width 1050
	''' gives X 150, list Left 160 and width 1050-93-300 = 657. Narrower pages use X 0. The group is
	''' recentered as well.
	''' </summary>
	Sub Resize(ByVal R As System.Drawing.Rectangle) Implements ITab.Resize
		Dim X As Integer

		If Not _Initialized Then Exit Sub
		TP.Size = R.Size

		X = (R.Width - 750) \ 2
		If X < 0 Then X = 0
		If Not (TabId = -11 Or TabId = -14) Then
			G.Left = (TP.Width - G.Width) \ 2
		End If
		LB.Height = TP.Height - LB.Top - 10
		LB.Left = 10 + X
		LB.Width = TP.Width - 93 - 2 * X
		' The buttons follow the list's right edge.
		PBView.Left = LB.Left + LB.Width + 5
		If Not (TabId = -11 Or TabId = -14) Then
			PBClear.Left = LB.Left + LB.Width + 5
			PBDelete.Left = LB.Left + LB.Width + 5
		End If
	End Sub

	''' <summary>
	''' This tab has no accept button.
	''' </summary>
	Function GetAcceptButton() As System.Windows.Forms.Button Implements ITab.GetAcceptButton
		GetAcceptButton = Nothing
	End Function

	Sub LBFocus() Implements ITab.LBFocus
		LB.Focus()
	End Sub

	''' <summary>
	''' Undo, MenuChange and ChangeSearchType have no effect on this tab.
	''' </summary>
	Sub MenuChange() Implements ITab.MenuChange
	End Sub

	Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType
	End Sub
End Class
