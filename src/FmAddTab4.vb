' Collects search criteria for a tab and saves them through the caller's SaveTab object. Load
' creates CSGroups, disables the pediatric, yoga and pilates groups, and fills LBCustom from
' ExerciseCriteria. CB_Click re-enables those groups as their checkboxes change. The add and
' delete buttons edit ExerciseCriteria in the database right away and keep LBCustom in step. Done
' passes CSGroups' criteria and LBCustom to SaveTab and saves, so the caller must set SaveTab
' before Done is clicked.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Public Class FmAddTab4
    ''' <summary>
    ''' Never created here; the caller must assign it before PBDone_Click runs.
    ''' </summary>
    Public SaveTab As CSaveTab
    ''' <summary>
    ''' Starts False and is set True by Cancel and Done but not by Prev, so the caller can tell Prev
    ''' apart after the form closes.
    ''' </summary>
    Public CancelFlag As Boolean
    ''' <summary>
    ''' Built in Load and read in PBDone_Click, so Done depends on Load having run.
    ''' </summary>
    Dim CSGroups As CSearchGroups

    Public Sub New()
        CancelFlag = False
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it must be wired to the checkboxes elsewhere; sender must be a
    ''' CheckBox or DirectCast throws. Only the four listed tags do anything, and the matching group
    ''' box is found among the form's top-level controls by its caption.
    ''' </summary>
    Friend Sub CB_Click(ByVal sender As System.Object, ByVal E As System.EventArgs)
        ' If Any of the columns in question are checked then enable the box.
        Dim CB As CheckBox, Ctrl As Control, GB As GroupBox

        CB = DirectCast(sender, CheckBox)
        Dim Pediatric As CheckBox = Nothing

        If CB.Tag = "[Infant_Flag]" Or CB.Tag = "[Child_Flag]" Or CB.Tag = "[Yoga_Flag]" Or CB.Tag = "[Pilates_Flag]" Then

            For Each Ctrl In Me.Controls
                If Ctrl.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                    GB = DirectCast(Ctrl, GroupBox)
                    ' The pediatric group uses both CBPed boxes: the other one is found inside
                    ' GSpecialized by being named differently from the sender. If one is unchecked
                    ' while the other stays checked, the group remains enabled.
                    If Ctrl.Text = "Pediatric Type:" And CB.Name.StartsWith("CBPed") Then
                        Dim subCtrl As Control
                        For Each subCtrl In Me.Controls
                            If subCtrl.Name = "GSpecialized" Then
                                Dim subsubCtrl As Control
                                For Each subsubCtrl In subCtrl.Controls
                                    If subsubCtrl.Name.StartsWith("CBPed") And subsubCtrl.Name <> CB.Name Then
                                        Pediatric = DirectCast(subsubCtrl, CheckBox)
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                        If CB.Checked Or Pediatric.Checked Then
                            GB.Enabled = True
                        Else
                            GB.Enabled = False
                        End If
                        Exit For
                    ElseIf Ctrl.Text = "Yoga Pos.:" And CB.Name = "CBYoga" Then
                        If CB.Checked Then
                            GB.Enabled = True
                        Else
                            GB.Enabled = False
                        End If
                        Exit For
                    ElseIf Ctrl.Text = "Pilates Level:" And CB.Name = "CBPilates" Then
                        If CB.Checked Then
                            GB.Enabled = True
                        Else
                            GB.Enabled = False
                        End If
                        Exit For
                    End If
                End If
            Next Ctrl
        End If
    End Sub

	Private Sub FmTabFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Control As Control
		
		' Disable the stuff we belonging to the groups that have not yet been opened.
		Dim RSTemp As CADORecordset = New CADORecordset
		Dim SSQL As String
		
        CSGroups = New CSearchGroups(-9, Me, 1, 58, 788, 550)
		' Groups whose names start with GPed, GYoga or GPilates begin disabled until CB_Click
		' enables them.
		For Each Control in Me.Controls
			If Control.Name.StartsWith("GPed") Or _
			    Control.Name.StartsWith("GYoga") Or _
			    Control.Name.StartsWith("GPilates") Then
				Control.Enabled = False
			End If
		Next Control

		' Ordered by description; deletion later finds the row again by that same description
		' text.
		SSQL = "Select Description from ExerciseCriteria order by Description"
        Rstemp.Open(SSQL, Db, "", False)
		Do Until RsTemp.EOF
			LBCustom.Items.Add(RsTemp.Fields("Description").Value)
			RsTemp.MoveNext()
		Loop 
        Rstemp.Close()
	End Sub

	Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click
        Dim NewCustom As String, SSQL As String, MaxCriteriaId As Integer
		Dim RSTemp As CADORecordset = New CADORecordset
		
		NewCustom = VB.InputBox("Enter the name of the new search criteria.", "New Search Criteria")
		
		NewCustom = DeQuote(NewCustom, False)
		' Cancelling the InputBox returns an empty string, so if nothing is left after DeQuote, no
		' row is inserted.
		If Len(NewCustom) < 1 Then Exit Sub
		
		' The new id is the current maximum plus one, e.g. a maximum of 7 gives 8. An empty table
		' makes Max return NULL, which gives 1.
		SSQL = "Select Max(ExerciseCriteriaId) from ExerciseCriteria"
        Rstemp.Open(SSQL, Db, "", False)
		If IsDBNull(Rstemp.Fields(0).Value) Then
			MaxCriteriaId = 1
		else
			MaxCriteriaId = RSTemp.Fields(0).Value + 1
		End If
        Rstemp.Close()

        SSQL = "Insert into ExerciseCriteria (ExerciseCriteriaId, Description) " & _
               "Values (" & MaxCriteriaId & ", '" & NewCustom & "')"
		dc.Execute(SSQL)
		' Appended at the end without reloading, so the list is no longer sorted as it was after
		' Load.
		LBCustom.Items.Add(NewCustom)
	End Sub

	Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
		Dim SSQL As String
        Dim ExerciseCriteriaId As Integer
		Dim RSTemp As CADORecordset = New CADORecordset
        Dim Result As Integer
		
        ' SelectedIndex is -1 when no item is selected.
        If LBCustom.SelectedIndex = -1 Then
			MsgBox("A custom item must be selected to be deleted.", MsgBoxStyle.OKOnly, Security.Title)
			Exit Sub
		End If

        SSQL = "Select ExerciseCriteriaId from ExerciseCriteria where Description = '"
		' Single quotes are doubled so that a description containing an apostrophe still matches
		' as a SQL literal.
		SSQL = SSQL & Replace(CStr(LBCustom.SelectedItem), "'", "''") & "'"
        Rstemp.Open(SSQL, Db, "", False)
		ExerciseCriteriaId = RSTemp.Fields("ExerciseCriteriaId").Value

		' Counts the linked exercises so the confirmation can say how many will lose this
		' criterion.
		SSQL = "Select Count(Exercise_Counter) from ExerciseCriteriaLink where "
        SSQL = SSQL & "ExerciseCriteriaId = " & ExerciseCriteriaId
        Rstemp.Close()

        Rstemp.Open(SSQL, Db, "", False)
		If RsTemp.Fields(0).Value = 0 Then
			Result = MsgBox("Are you sure you want to delete the custom criteria?", MsgBoxStyle.YesNo, Security.Title)
		Else
            Result = MsgBox("Are you sure you want to delete the custom criteria? In This criteria will be removed permantely from " & RsTemp.Fields(0).Value & " Exercises.", MsgBoxStyle.YesNo, Security.Title)
		End If
		
		Rstemp.Close()
        ' 6 is the value MsgBox returns for Yes, so any other answer leaves the tables untouched.
        If Result = 6 Then
            ' The criterion, its link rows and its tab rows are removed, so no link keeps pointing
            ' at the deleted id.
            SSQL = "Delete from ExerciseCriteria where ExerciseCriteriaId = " & ExerciseCriteriaId
			dc.Execute(SSQL)
			SSQL = "Delete from ExerciseCriteriaLink where ExerciseCriteriaId = " & ExerciseCriteriaId
			dc.Execute(SSQL)
			SSQL = "Delete from TabExerciseCriteria where ExerciseCriteriaId = " & ExerciseCriteriaId
			dc.Execute(SSQL)
			LBCustom.Items.Remove(LBCustom.SelectedItem)
		End If
	End Sub

	Private Sub PBPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrev.Click
        ' Closes without touching CancelFlag, unlike Cancel and Done.
        Me.Close()
	End Sub

	Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
		CancelFlag = True
		Me.Close()
	End Sub

	Private Sub PBDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDone.Click
		' The criteria are copied from CSGroups and the list box itself is handed over before Save
		' runs, so Save sees the custom list as it is on screen.
		SaveTab.Criteria = CSGroups.GetCriteria
		SaveTab.LBCustom = LBCustom
        SaveTab.Save()
		CancelFlag = True
		Me.Close()
	End Sub
End Class
