' This form edits the filter criteria of the single tab whose key is TabId. On load it builds a
' CSearchGroups criteria editor on the form and fills the LBCustom checklist from
' ExerciseCriteria, then GetValues restores the tab's saved criteria string and its checked custom
' items. TabType is read once at load to choose wizard mode ("N") or edit mode, then cleared so it
' can carry "B" back to a caller after Prev. Changed records edits from check box clicks and list
' checks. SaveScreen writes both parts back and runs before OK, Next and Prev, while PBAdd and
' PBDelete maintain the shared ExerciseCriteria list itself.
Option Strict Off
Option Explicit On
Public Class FmTabFilter
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Key of the Tabs row that every query here uses; it must be set before the form loads,
    ''' because Load reads it through GetValues.
    ''' </summary>
    Public TabId As Short
    ''' <summary>
    ''' "N" at load selects wizard mode, with Next and Prev shown and OK hidden; any other value
    ''' selects edit mode. PBPrev sets it to "B" so a caller reading it after close can tell that
    ''' the user went back.
    ''' </summary>
    Public TabType As String
    ''' <summary>
    ''' Set by CB_Click and LBCustom_ItemCheck, and cleared after loading and after a save; PBCancel
    ''' asks about saving only while it is True.
    ''' </summary>
    Private Changed As Boolean
    Private CSGroups As CSearchGroups
    ''' <summary>
    ''' Marks the form changed, then enables or disables the group box tied to a flag check box.
    ''' Only the four flag tags act on groups; any other tag just sets Changed.
    ''' </summary>
    Friend Sub CB_Click(ByVal sender As Object, ByVal E As System.EventArgs)
        Dim C, G, H As Windows.Forms.Control
        Dim CBX As System.Windows.Forms.CheckBox
        Dim CBY As System.Windows.Forms.CheckBox = Nothing
        Dim GB As System.Windows.Forms.GroupBox

        CBX = sender
        Changed = True

        If CBX.Tag = "[Infant_Flag]" Or CBX.Tag = "[Child_Flag]" Or CBX.Tag = "[Yoga_Flag]" Or CBX.Tag = "[Pilates_Flag]" Then
            For Each C In Controls
                ' Comparing the type's full name matches plain GroupBox controls only, not
                ' subclasses.
                If C.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                    GB = CType(C, GroupBox)
                    ' The pediatric group stays enabled while either CBPed box is checked. For
                    ' example, if the clicked box is unchecked but its sibling in GSpecialized is
                    ' checked, the group stays enabled.
                    If C.Text = "Pediatric Type:" And CBX.Name.StartsWith("CBPed") Then

                        For Each G In Me.Controls
                            If G.Name = "GSpecialized" Then
                                For Each H In G.Controls
                                    If H.Name.StartsWith("CBPed") And H.Name <> CBX.Name Then
                                        CBY = CType(H, CheckBox)
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next

                        If CBX.Checked Or CBY.Checked Then
                            GB.Enabled = True
                        Else
                            GB.Enabled = False
                        End If
                        ' Stops after the first group box that matches the clicked check box.
                        Exit For
                    ElseIf C.Text = "Yoga Pos.:" And CBX.Name = "CBYoga" Then
                        If CBX.Checked Then
                            GB.Enabled = True
                        Else
                            GB.Enabled = False
                        End If
                        Exit For
                    ElseIf C.Text = "Pilates:" And CBX.Name = "CBPilates" Then
                        If CBX.Checked Then
                            GB.Enabled = True
                        Else
                            GB.Enabled = False
                        End If
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub FmTabFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim obj As Windows.Forms.Control, SQLStr As String
        Dim RS As New CADORecordset
        ' Must exist before GetValues passes it the saved criteria string and before SaveScreen
        ' reads the string back.
        CSGroups = New CSearchGroups(-1, Me, 1, 40, 788, 550)
        ' PBCancel closes the form itself; as the Cancel button its Cancel result would close it first.
        PBCancel.DialogResult = System.Windows.Forms.DialogResult.None

        ' Dependent groups start disabled whatever was saved; CB_Click enables them again.
        For Each obj In Controls
            If obj.Name.StartsWith("GPed") Or obj.Name.StartsWith("GYoga") Or obj.Name.StartsWith("GPilates") Then
                obj.Enabled = False
            End If
        Next
        SQLStr = "Select Description from ExerciseCriteria order by Description"

        RS.Open(SQLStr, DB, "", False)
        Do While True
            If RS.EOF Then Exit Do
            LBCustom.Items.Add(RS.Fields("Description").Value)
            RS.MoveNext()
        Loop
        RS.Close()
        If TabType = "N" Then
            PBOK.Visible = False
        Else
            PBNext.Visible = False
            PBPrev.Visible = False
            Text = "Edit Tab Criteria"
        End If
        ' Runs after LBCustom is filled, because it checks items by matching their description
        ' text.
        GetValues()
        TabType = ""
        ' Checking items in GetValues fires LBCustom_ItemCheck, which sets Changed, so Changed is
        ' reset here to leave a freshly loaded form unchanged.
        Changed = False
    End Sub

    Private Sub GetValues()
        Dim i As Integer, SQLStr As String
        Dim RS As New CADORecordset
        SQLStr = "Select Criteria from Tabs where TabId = " & CStr(TabId)

        RS.Open(SQLStr, DB, "", False)
        ' A null Criteria leaves the editor in its initial state; SaveScreen never writes an empty
        ' string, only a single space.
        If Not IsDBNull(RS.Fields("Criteria").Value) Then
            CSGroups.SetCriteria(RS.Fields("Criteria").Value)
        End If
        RS.Close()
        SQLStr = "Select Description from ExerciseCriteria where ExerciseCriteriaId in ("
        SQLStr = SQLStr & "Select ExerciseCriteriaId from TabExerciseCriteria where TabId = "
        SQLStr = SQLStr & CStr(TabId) & ") "
        RS.Open(SQLStr, DB, "", False)
        Do While Not RS.EOF
            ' A linked description that has no list item is ignored; with duplicate items, only
            ' the first one is checked.
            For i = 0 To LBCustom.Items.Count - 1
                If LBCustom.Items(i) = RS.Fields("Description").Value Then
                    LBCustom.SetItemChecked(i, True)
                    Exit For
                End If
            Next
            RS.MoveNext()
        Loop
        RS.Close()
    End Sub

    ''' <summary>
    ''' Asks for a name and stores it with the next id. Max(ExerciseCriteriaId) is null on an empty
    ''' table, giving id 1; otherwise a maximum of 7 gives id 8.
    ''' </summary>
    Private Sub PBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBAdd.Click
        Dim C As Integer
        Dim RS As New CADORecordset
        Dim STestStr As String, SQLStr As String

        STestStr = InputBox("Enter the name of the new search criteria.", "New Search Criteria")
        STestStr = DeQuote(STestStr, False)
        ' An empty reply, including a cancelled InputBox, adds nothing.
        If Len(STestStr) < 1 Then Exit Sub

        SQLStr = "Select Max(ExerciseCriteriaId) from ExerciseCriteria"
        RS.Open(SQLStr, DB, "", False)
        If IsDBNull(RS.Fields(0).Value) Then
            C = 1
        Else
            C = RS.Fields(0).Value + 1
        End If
        RS.Close()
        SQLStr = "Insert into ExerciseCriteria (ExerciseCriteriaId, Description) Values ("
        SQLStr &= C & ", '" & STestStr & "')"
        DC.Execute(SQLStr)
        LBCustom.Items.Add(STestStr)
    End Sub

    ''' <summary>
    ''' Finds the selected item's id by its description and counts the exercises linked to it. After
    ''' confirmation it removes the criterion from ExerciseCriteria, its exercise links and its tab
    ''' links.
    ''' </summary>
    Private Sub PBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBDelete.Click
        Dim RS As New CADORecordset
        Dim SQLStr As String, C, Proceed As Integer

        If LBCustom.SelectedIndex = -1 Then
            MsgBox("A custom item must be selected to be deleted.", , Security.Title)
            Exit Sub
        End If

        SQLStr = "Select ExerciseCriteriaId from ExerciseCriteria where Description = '"
        SQLStr &= CStr(LBCustom.SelectedItem).Replace("'", "''") & "'"
        RS.Open(SQLStr, DB, "", False)
        C = RS.Fields("ExerciseCriteriaId").Value
        SQLStr = "Select Count(Exercise_Counter) from ExerciseCriteriaLink where "
        SQLStr &= "ExerciseCriteriaId = " & C
        RS.Close()
        RS.Open(SQLStr, DB, "", False)
        ' The prompt names the number of linked exercises only when there are any.
        If RS.Fields(0).Value = 0 Then
            Proceed = MsgBox("Are you sure you want to delete the custom criteria?", MsgBoxStyle.YesNo, Security.Title)
        Else
            Proceed = MsgBox("Are you sure you want to delete the custom criteria?" & _
                             " In This criteria will be removed permantely from " & _
                             CStr(RS.Fields(0).Value) & " Exercises.", MsgBoxStyle.YesNo, Security.Title)
        End If
        RS.Close()
        If Proceed = MsgBoxResult.Yes Then
            SQLStr = "Delete from ExerciseCriteria where ExerciseCriteriaId = " & C
            DC.Execute(SQLStr)
            SQLStr = "Delete from ExerciseCriteriaLink where ExerciseCriteriaId = " & C
            DC.Execute(SQLStr)
            SQLStr = "Delete from TabExerciseCriteria where ExerciseCriteriaId = " & C
            DC.Execute(SQLStr)
            ' The item leaves the list only when the user answers Yes; on No both the list and the
            ' tables stay unchanged.
            LBCustom.Items.Remove(LBCustom.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the Tabs update throws; the steps after it run outside the Try.
    ''' </summary>
    Private Function SaveScreen() As Boolean
        Dim C As Integer
        Dim RS As New CADORecordset
        Dim SQLStr, SCriteria As String

        SCriteria = CSGroups.GetCriteria()

        ' An empty criteria string is stored as a single space.
        If Len(SCriteria) = 0 Then
            SCriteria = " "
        End If

        SQLStr = "Update Tabs Set Criteria = '" & SCriteria.Replace("'", "''") & "' where "
        SQLStr = SQLStr & "TabId = " & CStr(TabId)
        Try
            DC.Execute(SQLStr)
        Catch ex As Exception
            MsgBox(ex.Message, , Security.Title)
            Return False
        End Try

        ' Tab links are replaced outright: all rows for the tab are deleted, then one row is
        ' inserted per checked item, with its id looked up by description.
        SQLStr = "Delete From TabExerciseCriteria where TabId = " & CStr(TabId)
        DC.Execute(SQLStr)
        For C = 0 To LBCustom.CheckedItems.Count - 1
            SQLStr = "Select ExerciseCriteriaId from ExerciseCriteria where Description = '"
            SQLStr &= CStr(LBCustom.CheckedItems(C)).Replace("'", "''") & "'"
            RS.Open(SQLStr, DB, "", False)
            SQLStr = "Insert into TabExerciseCriteria (TabId, ExerciseCriteriaId) Values ("
            SQLStr &= CStr(TabId) & ", "
            SQLStr &= RS.Fields("ExerciseCriteriaId").Value & ")"
            DC.Execute(SQLStr)
            RS.Close()
        Next C
        Changed = False

        Return True
    End Function

    ''' <summary>
    ''' Saves, then opens FmTabCriteria as the next wizard step for the same tab. If that form comes
    ''' back with TabType "B" because Prev was pressed, this form stays open; otherwise it closes.
    ''' </summary>
    Private Sub PBNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBNext.Click

        If SaveScreen() Then
            Dim F As FmTabCriteria
            F = New FmTabCriteria
            F.TabId = TabId
            F.TabType = "N"
            F.ShowDialog()
            If F.TabType <> "B" Then
                Me.Close()

            End If
            F.Dispose()
        End If

    End Sub

    Private Sub LBCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LBCustom.ItemCheck
        Changed = True
    End Sub

    Private Sub PBOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOK.Click
        ' The form stays open if the save fails.
        If SaveScreen() Then Close()
    End Sub

    Private Sub PBPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBPrev.Click
        If SaveScreen() Then
            ' Signals the calling form to stay on its own step.
            TabType = "B"
            Close()
        End If
    End Sub

    ''' <summary>
    ''' When there are changes it offers Yes (save and close), No (discard) or Cancel (stay open).
    ''' </summary>
    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Dim C As Integer
        Dim SQLStr As String

        If Changed Then
            C = MsgBox("Do you want to save before exiting?", MsgBoxStyle.YesNoCancel, Security.Title)
            If C = MsgBoxResult.Cancel Then Exit Sub
            If C = MsgBoxResult.Yes Then
                If Not SaveScreen() Then Exit Sub
                Me.Close()
                Exit Sub
            End If
        End If

        ' In wizard mode a No or an unchanged form deletes the tab row and its criteria links, so
        ' leaving the wizard discards the tab.
        If PBPrev.Visible = True Then
            SQLStr = "Delete from Tabs Where TabId = " & CStr(TabId)
            DC.Execute(SQLStr)

            SQLStr = "Delete from TabExerciseCriteria where TabId = " & CStr(TabId)
            DC.Execute(SQLStr)
        End If

        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        ' Opens the help page for this form from the application's help file.
        Help.ShowHelp(Me, HelpPath, "customtab_filter.htm")
    End Sub

End Class
