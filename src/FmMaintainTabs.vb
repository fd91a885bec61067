' Lets the user view, add, edit, delete and reorder rows of the Tabs table. RefreshTabs fills the
' list box from the form-level recordset DsTabs, and each changing action ends by calling it
' again, so the list and recordset keep the same order. Edit, delete and reorder map a list entry
' back to its TabId by scanning DsTabs for a matching name. Setting Custom limits everything to
' tabs 1000 and 1001.
Option Strict Off
Option Explicit On

Public Class FmMaintainTabs
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Its rows match the list box entries one to one, in TabOrder order, and serve as the
    ''' name-to-TabId lookup.
    ''' </summary>
    Dim DsTabs As New CADORecordset
    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it once to hide controls.
    ''' </summary>
    Public Custom As Boolean = False

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
		Me.Close()
	End Sub
	
	Private Sub RefreshTabs()
		Dim Sql As String
		
		LBTabs.Items.Clear()
		
		If (DsTabs IsNot Nothing) Then DsTabs.Close()
		Sql = "Select TabId, Name from Tabs where "
        ' Security.Program picks the filter column: P uses ProFlag, A uses ActiveFlag, and any
        ' other value uses ExpertFlag.
        If Security.Program = "P" Then
            Sql = Sql & "ProFlag = True "
        ElseIf Security.Program = "A" Then
            Sql = Sql & "ActiveFlag = True "
        Else
            Sql = Sql & "ExpertFlag = True "
        End If
        If Custom Then Sql = Sql & " and TabId in (1000, 1001) "
        Sql = Sql & "order by TabOrder"
		DsTabs.Open(Sql, DB, "", False)
		
		Do Until DsTabs.EOF
			LBTabs.Items.Add(DsTabs.Fields("Name").Value)
			DsTabs.MoveNext()
		Loop 
	End Sub
	
	Private Sub FmMaintainTabs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		RefreshTabs()
        If (Custom) Then
            PBUp.Visible = False
            PBDown.Visible = False
            PBEdit.Visible = False
        End If
	End Sub
	
	Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click
		
		Dim DsTabIds As CADORecordset
        Dim FMAddTab As FmAddTab1
		Dim FMTab As FMTabName
		
		If Custom Then
			DsTabIds = New CADORecordset
			DsTabIds.Open("Select TabId from Tabs where TabId in (1000, 1001) order by TabId", DB, "", False)
			' With rows ordered by TabId, one free id is chosen: no rows gives 1000, a first row
			' of 1000 gives 1001, and a first row of 1001 gives 1000.
			If DsTabIds.RecordCount = 2 Then
                MsgBox("Only 2 Custom Tabs are allowed. To add a new tab remove an existing custom tab by selecting Admin/Remove Tab from the menu.", MsgBoxStyle.OkOnly, Security.Title)
                DsTabIds.Close()
                Exit Sub
			Else
                FMAddTab = New FmAddTab1
				If DsTabIds.EOF Then
                    FMAddTab.TabId = 1000
				Else
					If DsTabIds.Fields("TabId").Value = 1000 Then
                        FMAddTab.TabId = 1001
					Else
                        FMAddTab.TabId = 1000
					End If
				End If
                DsTabIds.Close()
                FMAddTab.ShowDialog()
                FMAddTab.Dispose()
			End If
		Else
            FMTab = New FMTabName
			FMTab.TabId = -1
			FMTab.TabType = ""
			FMTab.ShowDialog()
			FMTab.Dispose()
		End If
		
		RefreshTabs()
	End Sub
	
	Private Sub PBEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBEdit.Click
		Dim FMTab As FMTabName
		
		If LBTabs.SelectedIndex = - 1 Then
            MsgBox("A tab must be selected in order to edit.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		DsTabs.MoveFirst()
		' Stops at the first record whose Name equals the selected text, so with duplicate names
		' the earliest in TabOrder wins.
		Do Until DsTabs.Fields("Name").Value = LBTabs.SelectedItem
			DsTabs.MoveNext()
		Loop 
		
		' Negative TabIds mark base tabs, which only SetOrder may change.
		If DsTabs.Fields("TabId").Value < 0 Then
            MsgBox("Base tabs may not be edited. Only their position may be changed.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		FMTab = New FMTabName
		FMTab.TabId = DsTabs.Fields("TabId").Value
		FMTab.ShowDialog()
		FMTab.Dispose()
		
		RefreshTabs()
	End Sub
	
	Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
		Dim Sql As String
		
		If LBTabs.SelectedIndex = - 1 Then
            MsgBox("A tab must be selected in order to delete.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
        If MsgBoxResult.Yes = MsgBox("Are you sure you want to delete this tab?", MsgBoxStyle.YesNo, Security.Title) Then
			DsTabs.MoveFirst()
			Do Until DsTabs.Fields("Name").Value = LBTabs.SelectedItem
				DsTabs.MoveNext()
			Loop 
			
			If DsTabs.Fields("TabId").Value < 0 Then
                MsgBox("Base tabs may not be deleted. Only their position may be changed.", MsgBoxStyle.OkOnly, Security.Title)
				Exit Sub
			End If
			
			' Criteria rows go first so none are left referring to a removed TabId.
			Sql = "Delete from TabCriteria where TabId = " & DsTabs.Fields("TabId").Value
			DC.Execute(Sql)
			Sql = "Delete from Tabs where TabId = " & DsTabs.Fields("TabId").Value
			DC.Execute(Sql)
			RefreshTabs()
		End If
	End Sub
	
	Private Sub LBTabs_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBTabs.DoubleClick
        If Not Custom Then PBEdit_Click(sender, e)
	End Sub
	
	''' <summary>
	''' Writes the list's sequence back as TabOrder 1, 2, 3 and so on. DsTabs still holds the old
	''' order but is only used to find each name's TabId. For example, the list [A, C, B] gives A=1,
	''' C=2, B=3.
	''' </summary>
	Private Sub SetOrder()
        Dim RowId, I As Integer
        Dim Sql As String
		
		RowId = 0
		I = 1
        For RowId = 0 To LBTabs.Items.Count - 1
			
            DsTabs.MoveFirst()
            Do Until DsTabs.Fields("Name").Value = LBTabs.Items.Item(RowId)
                DsTabs.MoveNext()
            Loop
			
			Sql = "Update Tabs Set TabOrder = " & I & " where TabId = "
			Sql = Sql & DsTabs.Fields("TabId").Value
			DC.Execute(Sql)
			I = I + 1
			
        Next
		
		RefreshTabs()
	End Sub
	
	Private Sub PBUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBUp.Click
		Dim I As Integer
		
		If LBTabs.SelectedIndex = - 1 Then
            MsgBox("A tab must be selected in order to move it.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		If LBTabs.SelectedIndex = 0 Then
            MsgBox("The tab is already at the top of the list.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		' For [A, B, C] with C selected, B is inserted after C to give [A, B, C, B]. Removing
		' index 1 gives [A, C, B], and I = 1 is C's new position.
		LBTabs.Items.Insert(LBTabs.SelectedIndex + 1, LBTabs.Items.Item(LBTabs.SelectedIndex - 1))
		I = LBTabs.SelectedIndex - 1
		LBTabs.Items.RemoveAt(I)
		
		' SetOrder ends in RefreshTabs, which clears the list, so the selection is saved here and
		' restored afterwards (taken before the removal: Mono's list does not move it with the item).
		SetOrder()
		LBTabs.SelectedIndex = I
	End Sub
	
	Private Sub PBDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDown.Click
		Dim I As Integer
		
		If LBTabs.SelectedIndex = - 1 Then
            MsgBox("A tab must be selected in order to move it.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		If LBTabs.SelectedIndex = LBTabs.Items.Count - 1 Then
            MsgBox("The tab is already at the bottom of the list.", MsgBoxStyle.OkOnly, Security.Title)
			Exit Sub
		End If
		
		' For [A, B, C] with A selected, I = 1 and B is inserted at 0 to give [B, A, B, C].
		' Removing index 2 gives [B, A, C], so A ends at I.
		I = LBTabs.SelectedIndex + 1
		LBTabs.Items.Insert(I - 1, LBTabs.Items.Item(I))
		LBTabs.Items.RemoveAt(I + 1)
		SetOrder()
		' SetOrder's refresh clears the list, which is why the selection is set again here.
		LBTabs.SelectedIndex = I
	End Sub
	
	Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "customtab_maintain.htm")
	End Sub
End Class
