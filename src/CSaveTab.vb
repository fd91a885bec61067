' Saves a custom search tab to the database. SaveScreen writes one Tabs row from the public
' fields. It then adds one TabCriteria row for each "Flag" column named in TabCriteria. Last, it
' replaces the tab's TabExerciseCriteria rows with the items checked in LBCustom. Callers set the
' public fields before calling Save, which returns SaveScreen's result. RemoveCriteria builds the
' stored ExclusiveCriteria by removing every field that Criteria names, so the exclusion no longer
' rules out the tab's own selections.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class CSaveTab
    Public TabId As Short
    Public TabName As String
    Public TabType As String
    Public TabCriteria As String
    Public TabExclusiveCriteria As String
    ''' <summary>
    ''' Filter text for the tab. SaveScreen stores it, and RemoveCriteria scans it for the field
    ''' names to drop from the exclusive filter.
    ''' </summary>
    Public Criteria As String = ""
    Public LBCustom As CheckedListBox
    Public CriteriaName As String = ""

    Public Function Save() As Boolean
        Save = SaveScreen()
    End Function

    ''' <summary>
    ''' Collects each run of letters and underscores in C and removes that field's "= 0" term from
    ''' S. Example: S "((A_Flag = 0 and B_Flag = 0) or (Both_Flag &lt;&gt; 0))" and C "[B_Flag]
    ''' &lt;&gt; 0 " gives "((A_Flag = 0) or (Both_Flag &lt;&gt; 0))".
    ''' </summary>
    Private Function RemoveCriteria(ByVal S As String, ByVal C As String) As String
        Dim strField As String = ""
        Dim iTmp As Integer = 0
        Dim Iterator As Integer
        S = S.Replace("[", "").Replace("]", "")     ' CSearchGroup brackets the names; the form above has none
        For Iterator = iTmp To Len(C) - 1
            If Char.IsLetter(C(Iterator)) Or C(Iterator) = "_" Then
                strField = strField & C(Iterator)
            Else
                If InStr(S, strField) > 0 And Len(strField) > 0 Then
                    If strField.ToLower <> "or" And strField.ToLower <> "and" Then
                        ' The character four places past the field's end is ")" when the field is
                        ' followed by " = 0)", meaning it is the last term in its group.
                        If S(InStr(S, strField) + Len(strField) + 3) = ")" Then
                            If S.Substring(InStr(S, strField) - 5, 4) = "and " Then
                                ' Removes " and X = 0", starting at the space before "and", which
                                ' is 9 characters plus the name.
                                S = S.Remove(InStr(S, strField) - 6, Len(strField) + 9)
                            Else
                                S = S.Remove(InStr(S, strField) - 1, Len(strField) + 4)
                            End If
                        Else
                            ' Removes "X = 0 and ", the form of any term that is not last in its
                            ' group.
                            S = S.Remove(InStr(S, strField) - 1, Len(strField) + 9)
                        End If
                    End If
                End If
                strField = ""
            End If
        Next
        Return S
    End Function

    Private Function SaveScreen() As Boolean
        Dim RSCriteria As CADORecordset = New CADORecordset
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        Dim iPos As Integer
        Dim Field As String

        ' This is computed before a blank Criteria is replaced below, so RemoveCriteria sees the
        ' empty string.
        Dim CriteriaList As String = RemoveCriteria(TabExclusiveCriteria, Criteria)

        Dim SQL As String
        ' An empty Criteria is stored as a single space.
        If Criteria = "" Then Criteria = " "
        SQL = "Insert into Tabs (TabId, Name, Description, TabOrder, ProFlag, ActiveFlag, "
        SQL = SQL & "ExpertFlag, Criteria, ExclusiveCriteria, DropDownFlag, MusclesFlag, "
        SQL = SQL & "PictureFlag, ProtocolFlag, MusclesGroupFlag, DefaultSearchType, " & "DefaultNameType, DefaultSearchType2, DefaultNameType2, VisibleFlag) Values (" & TabId
        ' The description is "Custom 1" for TabId 1000 and "Custom 2" otherwise. TabId also serves
        ' as the TabOrder.
        SQL = SQL & ", '" & Replace(Trim(TabName), "'", "''") & "', '" & IIf(TabId = 1000, "Custom 1", "Custom 2")
        ' ProFlag, ActiveFlag and ExpertFlag are set from Security.Program values P, A and E.
        SQL = SQL & "', " & TabId & ", " & IIf(Security.Program = "P", "True", "False")
        SQL = SQL & ", " & IIf(Security.Program = "A", "True", "False") & ", "
        SQL = SQL & IIf(Security.Program = "E", "True", "False") & ", '" & Replace(Criteria, "'", "''")
        ' TabType codes DD, M, B and MC set DropDownFlag, MusclesFlag, PictureFlag and
        ' MusclesGroupFlag. ProtocolFlag is always False.
        SQL = SQL & "', '" & Replace(CriteriaList, "'", "''") & "', " & IIf(TabType = "DD", "True", "False")
        SQL = SQL & ", " & IIf(TabType = "M", "True", "False") & ", " & IIf(TabType = "B", "True", "False")
        SQL = SQL & ", False, " & IIf(TabType = "MC", "True", "False") & ", '"
        ' Both default search types are 'P' for a DD tab and 'L' otherwise. Both name types are
        ' 'A', and the tab is visible.
        SQL = SQL & IIf(TabType = "DD", "P", "L") & "', 'A', '" & IIf(TabType = "DD", "P", "L") & "', 'A', True)"
        DC.Execute(SQL)

        CriteriaList = TabCriteria
        ' Example: for "([Arm_Flag] <> 0)", InStr gives 7, so iPos is 9, the 'g'. The loop
        ' prepends characters back to "[", the first character is dropped, and Field becomes
        ' "Arm_Flag". The list then continues from index 11.
        While InStr(CriteriaList, "Flag") <> 0
            iPos = InStr(CriteriaList, "Flag") + 2
            i = iPos
            Field = ""
            Do While Not (Field.StartsWith(" ") Or Field.StartsWith("(") Or Field.StartsWith("["))
                Field = CriteriaList.Substring(i, 1) + Field
                i = i - 1
            Loop
            Field = Field.Substring(1)
            CriteriaList = CriteriaList.Substring(iPos + 2)
            SQL = "Select CriteriaId from SearchCriteria where Criteria = '" & Replace(Field, "'", "''") & "'"
            ' Each extracted name must match a SearchCriteria.Criteria value. The CriteriaId is
            ' read from the current row.
            RSCriteria.Open(SQL, DB)
            SQL = "Insert Into TabCriteria (TabId, CriteriaId) Values (" & TabId
            SQL = SQL & ", " & RSCriteria.Fields("CriteriaId").Value & ")"
            RSCriteria.Close()
            DC.Execute(SQL)
        End While

        ' Clears the old rows first so that the checked list fully replaces them.
        SQL = "Delete From TabExerciseCriteria where TabId = " & TabId
        DC.Execute(SQL)

        If Not LBCustom Is Nothing Then
            ' Each checked description is looked up by its ExerciseCriteria.Description.
            For i = 0 To LBCustom.CheckedItems.Count - 1
                SQL = "Select ExerciseCriteriaId from ExerciseCriteria where Description = '"
                SQL = SQL & Replace(CStr(LBCustom.CheckedItems(i)), "'", "''") & "'"
                RSCriteria.Open(SQL, DB)
                SQL = "Insert into TabExerciseCriteria (TabId, ExerciseCriteriaId) Values ("
                SQL = SQL & TabId & ", " & RSCriteria.Fields("ExerciseCriteriaId").Value & ")"
                DC.Execute(SQL)
                RSCriteria.Close()
            Next
        End If

        Cursor.Current = Cursors.Default
        Return True
    End Function

End Class
