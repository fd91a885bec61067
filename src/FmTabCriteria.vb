''' <summary>
''' Edits the criteria and options of the tab given by TabId. A TabType of "N" shows Back and Done
''' for new-tab entry, and any other value shows OK.
''' </summary>
Public Class FmTabCriteria
    Public TabId As Short
    Public TabType As String = ""                         'Tab type (N, B, etc...)
    Private Criteria As String = ""                       'Current Criteria of the Tab
    Private CSGroups As CSearchGroups                     'The criteria groups 
    Private Changed As Boolean                            'Indicates when a change has been made to the tab

    '''This procedure selects every checkbox in the chosen criteria group
    Private Sub PB_Click(ByVal sender As System.Object, ByVal E As System.EventArgs)
        Dim ThisButton As Button

        ThisButton = CType(sender, Button)
        For Each Ctl As Control In Controls
            If Ctl.Name = ThisButton.Tag Then
                If Not Ctl.Enabled Then
                    MsgBox("Unable to select check boxes because the specialized category has not been selected.", , Security.Title)
                    Exit Sub
                End If
                ' Every control inside a criteria group must be a CheckBox or this cast fails.
                For Each chk As CheckBox In Ctl.Controls
                    chk.Checked = True
                    '''All pediatric ages are dependent on the pediatric type check box so procedure must be called
                    If chk.Name = "CBYoga" Or chk.Name.StartsWith("CBPed") Then CB_Click(chk, Nothing)
                Next
            End If
        Next
    End Sub

    '''This procedure clears the dependent criteria groups when their parent check box is cleared
    Friend Sub CB_Click(ByVal sender As System.Object, ByVal E As System.EventArgs)
        Dim Chk As CheckBox
        Dim OChk As CheckBox = Nothing
        Dim GB As GroupBox
        Chk = CType(sender, CheckBox)
        Changed = True
        If (Chk.Tag = "[Infant_Flag]" Or Chk.Tag = "[Child_Flag]" Or Chk.Tag = "[Yoga_Flag]") And Not CBProtocol.Checked Then       'If child or infant protocol check box, uncheck pediatric group
            For Each Ctl As Control In Controls
                If Ctl.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                    GB = CType(Ctl, GroupBox)
                    ' Groups are matched by caption text, so these strings must match the group
                    ' captions exactly.
                    If Ctl.Text = "Pediatric Type:" And Chk.Name.StartsWith("CBPed") Then
                        For Each SCtl As Control In Controls
                            If SCtl.Name = "GSpecialized" Then   'Determine if the other Pediatric type is checked
                                For Each SSCtl As Control In SCtl.Controls
                                    If SSCtl.Name.StartsWith("CBPed") And SSCtl.Name <> Chk.Name Then
                                        OChk = CType(SSCtl, CheckBox)
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                        ' Relies on GSpecialized holding a second CBPed check box. This Exit For
                        ' leaves the outer loop, so no group is cleared.
                        If Chk.Checked Or OChk.Checked Then Exit For                  'If one of the Pediatric check boxes is checked, don't turn off the others
                        For Each GroupChk As CheckBox In GB.Controls
                            GroupChk.Checked = False
                        Next
                        Exit For
                    ElseIf Ctl.Text = "Yoga Pos.:" And Chk.Name = "CBYoga" Then       'Determine if other Yoga type is checked
                        If Chk.Checked Then Exit For                                  'If current Yoga Pos. is checked, don't turn off the other Yoga positions
                        For Each GroupChk As CheckBox In GB.Controls
                            GroupChk.Checked = False
                        Next
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    '''This Procedure adds the Select All buttons for each set of criteria
    Private Sub AddSelectAll()
        Dim PB As Button
        For Each Ctl As Control In Controls
            ' New buttons are named "PB" plus the group name, so they never match the "G" prefix.
            ' Any other control whose name starts with "G" gets a button.
            If Ctl.Name.StartsWith("G") And Ctl.Name <> "GSearchType" And Ctl.Name <> "GSearchResults" And Ctl.Name <> "GName" Then 'Add select all button for each criteria group
                If Ctl.Name = "GPilates" Then Ctl.Top += 27
                ' Groups at Top 40 stay put, and every other group moves down 27 pixels, room for
                ' a 25-pixel button 1 pixel below its neighbour. GPilates is moved by both lines,
                ' 54 pixels in all.
                If Ctl.Top <> 40 Then Ctl.Top += 27
                PB = New Button
                PB.Name = "PB" + Ctl.Name
                PB.Tag = Ctl.Name
                PB.Top = Ctl.Top + Ctl.Height + 1
                ' Centers the 65-pixel button under its group, so a 200-wide group gives an offset
                ' of 67.
                PB.Left = Ctl.Left + (Ctl.Width - 65) \ 2
                PB.Text = "Select All"
                PB.Width = 65
                PB.Height = 25
                AddHandler PB.Click, AddressOf PB_Click
                Controls.Add(PB)
            End If
        Next
    End Sub

    Private Sub FmTabCriteria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before AddSelectAll and PopulateData, which both work on the groups it creates.
        CSGroups = New CSearchGroups(-2, Me, 1, 40, 788, 550)
        ' PBCancel closes the form itself; as the Cancel button its Cancel result would close it first.
        PBCancel.DialogResult = System.Windows.Forms.DialogResult.None

        AddSelectAll()                                                            'Add select all buttons to each grop

        If TabType = "N" Then                                                     'Show the appropriate buttons 
            PBOK.Visible = False
        Else
            PBDone.Visible = False
            PBPrev.Visible = False
        End If

        PopulateData()
        ' Setting CBProtocol and the radio buttons in PopulateData raises their change handlers,
        ' so Changed is cleared only after loading.
        Changed = False
    End Sub

    'This procedure fills the criteria checkboxes from the tab criteria and 
    'tab tables and sets the tab options.
    Private Sub PopulateData()
        Dim Rs As New CADORecordset
        Dim CriteriaStr As String = ""

        'First set the criteria checkboxes
        Rs.Open("Select Criteria from SearchCriteria where CriteriaId in " & _
          "(Select CriteriaId from TabCriteria where TabId = " & TabId & ")", DB, "", False)
        Do Until Rs.EOF
            CriteriaStr += "[" & Rs.Fields("Criteria").Value & "],"
            Rs.MoveNext()
        Loop
        If Len(CriteriaStr) > 1 Then CSGroups.SetCriteria(CriteriaStr)
        Rs.Close()

        'Set the Flags
        Rs.Open("Select DropDownFlag, MusclesFlag, PictureFlag, ProtocolFlag, " & _
          "MusclesGroupFlag, DefaultSearchType, DefaultNameType, Criteria " & _
          "From Tabs where TabId = " & TabId, DB, "", False)
        If Rs.Fields("DropDownFlag").Value Then CBDropDowns.Checked = True
        ' These radio buttons share GSearchType, so when several flags are true the last one
        ' checked wins: MusclesGroupFlag, then PictureFlag, then MusclesFlag.
        If Rs.Fields("MusclesFlag").Value Then RBMuscles.Checked = True
        If Rs.Fields("PictureFlag").Value Then RBBodyAreaPicture.Checked = True
        If Rs.Fields("ProtocolFlag").Value Then CBProtocol.Checked = True
        If Rs.Fields("MusclesGroupFlag").Value Then RBMuscleGroups.Checked = True
        If Not IsDBNull(Rs.Fields("DefaultNameType").Value) Then              'Default Name Type (A=Anatomical, C=Common)
            ' Any code other than "A" selects Common.
            If Rs.Fields("DefaultNameType").Value = "A" Then
                RBAnatomical.Checked = True
            Else
                RBCommon.Checked = True
            End If
        Else
            RBAnatomical.Checked = True
        End If
        If Not IsDBNull(Rs.Fields("DefaultSearchType").Value) Then            'Default Search Type (P=Pictures, N=Picture and Name, L=List)
            ' An unknown code leaves the designer default, Exercise List, checked.
            If Rs.Fields("DefaultSearchType").Value = "P" Then RBPic.Checked = True
            If Rs.Fields("DefaultSearchType").Value = "N" Then RBPicName.Checked = True
            If Rs.Fields("DefaultSearchType").Value = "L" Then RBList.Checked = True
        Else
            RBList.Checked = True

        End If
        If Not IsDBNull(Rs.Fields("Criteria").Value) Then                     'Current Tab Criteria
            Criteria = Rs.Fields("Criteria").Value
        End If
        Rs.Close()
    End Sub

    Private Function SaveScreen() As Boolean
        'This function saves the screen and returns True if the process is successful
        Dim CriteriaStr, Crit As String, Cidx, S As Integer
        Dim Rs As New CADORecordset
        Dim SQL As String

        CriteriaStr = CSGroups.GetCriteria                                    'Get checked criteria for all criteria groups
        If Len(CriteriaStr) < 1 Then                                          'Deny if no criteria is selected for the tab
            MsgBox("At least one criteria must be selected for the tab.", , Security.Title)
            Return False
        End If
        ' The old rows go first so the inserts below replace the tab's criteria rather than add to
        ' them.
        SQL = "Delete from TabCriteria where TabId = " & TabId                'Delete all the criteria for this tab
        DC.Execute(SQL)
        While InStr(CriteriaStr, "Flag") <> 0                                 'Save every criteria in this tab
            ' InStr gives the 1-based position of "F", so adding 2 yields the 0-based index of the
            ' final "g". For "(A_Flag or B_Flag)" InStr is 4 and S is 6, the backward walk
            ' collects "(A_Flag", and the next line strips the "(".
            S = InStr(CriteriaStr, "Flag") + 2
            Cidx = S
            Crit = ""
            ' Each criterion name must end in "Flag" and be preceded by a space, "(" or the "[" of
            ' its bracketed column name so that this backward walk stops inside the string.
            While Not (Crit.StartsWith(" ") Or Crit.StartsWith("(") Or Crit.StartsWith("["))                 'Get the criteria for the tab
                Crit = CriteriaStr.Substring(Cidx, 1) & Crit
                Cidx -= 1
            End While
            Crit = Crit.Substring(1)
            ' Drops the "g" and the one character after it, so "(A_Flag or B_Flag)" leaves "or
            ' B_Flag)" for the next pass.
            CriteriaStr = CriteriaStr.Substring(S + 2)
            SQL = "Select CriteriaId from SearchCriteria where Criteria = '" & Replace(Crit, "'", "''") & "'"                               'Insert new tab criteria
            Rs.Open(SQL, DB, "", False)
            SQL = "Insert Into TabCriteria (TabId, CriteriaId) Values (" & TabId
            SQL += ", " & CStr(Rs.Fields("CriteriaId").Value) & ")"
            Rs.Close()
            DC.Execute(SQL)
        End While
        SQL = "Update Tabs Set DropDownFlag = " & IIf(CBDropDowns.Checked, "True", "False")
        SQL += ", MusclesFlag = " & IIf(RBMuscles.Checked, "True", "False")
        SQL += ", PictureFlag = " & IIf(RBBodyAreaPicture.Checked, "True", "False")
        SQL += ", ProtocolFlag = " & IIf(CBProtocol.Checked, "True", "False")
        SQL += ", MusclesGroupFlag = " & IIf(RBMuscleGroups.Checked, "True", "False")
        ' These codes match the ones read in PopulateData, and anything other than List or Picture
        ' and Name is saved as "P".
        SQL += ", DefaultSearchType = '" & IIf(RBList.Checked, "L", IIf(RBPicName.Checked, "N", "P"))
        SQL += "', DefaultNameType = '" & IIf(RBAnatomical.Checked, "A", "C")
        SQL += "' where TabId = " & TabId
        DC.Execute(SQL)

        CriteriaStr = CSGroups.GetExclusiveCriteria               'Get exclusive criteria
        ' Criteria holds the Tabs value read at load, not the criteria saved above.
        CriteriaStr = RemoveCriteria(CriteriaStr, Criteria)
        SQL = "Update Tabs Set ExclusiveCriteria = '" & Replace(CriteriaStr, "'", "''") & "' Where TabId = "        'Remove all the criteria that can not be chosen if the tab criteria is chosen
        SQL &= TabId
        DC.Execute(SQL)
        Changed = False

        Return True
    End Function

    Private Function RemoveCriteria(ByVal S As String, ByVal C As String) As String
        Dim W As String = ""
        Dim CRange As Integer = 0
        S = S.Replace("[", "").Replace("]", "")     'Terms are read as "Name = 0"; CSearchGroup brackets the names
        For X As Integer = CRange To Len(C) - 1
            If Char.IsLetter(C(X)) Or C(X) = "_" Then
                W += C(X)
            Else
                If InStr(S, W, CompareMethod.Binary) > 0 And Len(W) > 0 Then
                    If Not W.ToLower = "or" And Not W.ToLower = "and" Then
                        ' Each term in S is read as the word plus the four characters after it.
                        ' This index is the character just past those four, so ")" means the term
                        ' closes its group.
                        If S(InStr(S, W, CompareMethod.Binary) + Len(W) + 3) = ")" Then
                            If S.Substring(InStr(S, W, CompareMethod.Binary) - 5, 4) = "and " Then
                                ' Removes the term together with the "and " before it and one more
                                ' character ahead of that, Len(W) + 9 characters in all.
                                S = S.Remove(InStr(S, W, CompareMethod.Binary) - 6, Len(W) + 9)
                            Else
                                S = S.Remove(InStr(S, W, CompareMethod.Binary) - 1, Len(W) + 4)
                            End If
                        Else
                            ' A term that does not close its group is removed with the five
                            ' characters after it. For a six-letter word at InStr 10 that is 15
                            ' characters from index 9.
                            S = S.Remove(InStr(S, W, CompareMethod.Binary) - 1, Len(W) + 9)
                        End If
                    End If
                End If
                W = ""
            End If
        Next
        Return S
    End Function

    Private Sub PBPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBPrev.Click
        If SaveScreen() Then
            ' The caller reads TabType after the close: "B" means Back and "" means Done, while OK
            ' leaves it unchanged.
            TabType = "B"
            Me.Close()
        End If
    End Sub

    Private Sub PBOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBOK.Click
        If SaveScreen() Then Me.Close()
    End Sub

    Private Sub PBDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBDone.Click
        If SaveScreen() Then
            TabType = ""
            Me.Close()
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Dim Chc As Integer
        Dim Sql As String

        If Changed Then
            Chc = MsgBox("Do you want to save before exiting?", MsgBoxStyle.YesNoCancel, Security.Title)
            If Chc = MsgBoxResult.Cancel Then Exit Sub
            If Chc = MsgBoxResult.Yes Then
                If Not SaveScreen() Then
                    Exit Sub
                Else
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
        ' PBPrev is visible only when TabType is "N", so cancelling a new tab, or answering No,
        ' deletes its rows.
        If PBPrev.Visible Then                                                        'Data entry
            Sql = "Delete from Tabs Where TabId = " & TabId
            DC.Execute(Sql)
            Sql = "Delete from TabExerciseCriteria where TabId = " & TabId
            DC.Execute(Sql)
        End If
        Me.Close()
    End Sub

    Private Sub CBProtocol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBProtocol.CheckedChanged
        'When the Protocol checkbox is selected, only the Exclusive criteria is shown
        Changed = True
        If CBProtocol.Checked Then
            CSGroups.Enable(-4, False)
            GSearchResults.Enabled = False
        Else
            CSGroups.Enable(-4, True)
            GSearchResults.Enabled = True
        End If

    End Sub
    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "customtab_criteria.htm")
    End Sub

End Class
