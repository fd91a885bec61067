Option Strict Off
Option Explicit On
Imports C1.Win.C1TrueDBGrid.C1TrueDBGrid
Imports C1.Win.C1TrueDBGrid
Imports Keyoti.RapidSpell

Partial Friend Class FmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches every exercise on the printout to the language chosen in CMLanguage, pulling
    ''' its translated text and unit names. Exercises with no translated row keep their current
    ''' text.
    ''' </summary>
    Private Sub ChangeLanguage(ByRef Suppress As Short)

        Dim Resp As Short
        Dim ILoop As Short
        Dim RsEx As New CADORecordset
        Dim RsList As New CADORecordset
        Dim Language As Short
        Dim Sql As String
        Dim Index As Short

        On Error GoTo HandleError
        ' The early exit, the normal exit and the 3021 error exit all restore the default
        ' cursor. Keep that when adding another return.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        DsLanguage.MoveFirst()
        ' Finds the language row whose Description matches the combo text. Its Code is the
        ' number stored against texts and list entries.
        Do While DsLanguage.Fields("Description").Value <> CMLanguage.Text
            DsLanguage.MoveNext()
        Loop
        Language = DsLanguage.Fields("Code").Value
        Sql = "Select Exercise_Counter, Exercise_Text, Exercise_Special_Instructions,"
        Sql = Sql & " Exercise_Code, Hold_Code, Rest_Code, Weight_Code, Rate_Code, Times_Code, "
        Sql = Sql & " Language_Code, Update_Date from Exercise_Text "
        Sql = Sql & " where Language_Code = "
        ' Str puts a leading space before positive numbers, so 3 becomes " 3". That is
        ' harmless inside the SQL.
        Sql = Sql & Str(Language) & " and ("
        For Index = 0 To Exercises.Count - 1
            If Exercises.IsExercise(Index) = True Then
                Sql = Sql & " (Exercise_Counter = " & Str(Exercises.GetExercise(Index).Exercise_Counter)
                ' Apostrophes are doubled so a code such as A'1 is sent as A''1 and the
                ' literal stays closed.
                Sql = Sql & " and Exercise_Code = '" & Replace(Exercises.GetExercise(Index).Exercise_Code, "'", "''") & "') or "
            End If
        Next
        ILoop = 0
        Do Until ILoop = Exercises.Count
            ' Topic rows take the new language here, before the early exit, so they follow the
            ' language even when the list holds no exercises.
            If Exercises.IsExercise(ILoop) = False Then Exercises.GetTopic(ILoop).Language_Code = Language
            ILoop = ILoop + 1
        Loop
        ' Each exercise adds " (Exercise_Counter = 5 and Exercise_Code = 'A1') or ". The
        ' trailing "or " is cut and the group closed, giving "... and ( (...) )". With no
        ' exercises nothing was added, so there is nothing to query.
        If Mid(Sql, Len(Sql) - 2, 3) = "or " Then
            Sql = Mid(Sql, 1, Len(Sql) - 3) & ")"
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        RsEx.Open(Sql, DB, "", False)


        Do While Not RsEx.EOF
            ILoop = 0
            ' A text row is matched to the list on both counter and code, the same pair used
            ' in the query. Topic rows passed on the way are re-tagged with the language.
            Do Until (Exercises.GetExercise(ILoop).Exercise_Counter = RsEx.Fields("Exercise_Counter").Value) And (Exercises.IsExercise(ILoop) = True) And (Exercises.GetExercise(ILoop).Exercise_Code = RsEx.Fields("Exercise_Code").Value)
                If Exercises.IsExercise(ILoop) = False Then
                    ' not exercise so move fields
                    Exercises.GetTopic(ILoop).Language_Code = Language
                End If
                ILoop = ILoop + 1
            Loop
            'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Update_Date. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If (DateTime.Compare(DateValue(Exercises.GetExercise(ILoop).Update_Date), DateValue("1/1/1900")) <> 0) And CMLanguage.SelectedIndex > 0 And Not Suppress Then
                'UPGRADE_WARNING: Couldn't resolve default property of object Exercises.GetExercise().ExerciseName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Resp = MsgBox("The default text has been modified for " & Exercises.GetExercise(ILoop).ExerciseName & ".  Not all language versions of the text match.  Do you still wish to print the exercise in another language?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Warning")
            Else
                ' The warning is skipped in three cases: when Update_Date holds the 1/1/1900
                ' marker (stored when the database date is null), when the first language
                ' entry is selected, or when Suppress is zero, which is what the language
                ' combo passes.
                Resp = MsgBoxResult.Yes
            End If
            ' Answering No leaves this exercise in its previous language and moves on to the
            ' next text row.
            If Resp = vbYes Then
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Language_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Exercises.GetExercise(ILoop).Language_Code = RsEx.Fields("Language_Code").Value
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Update_Date. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Exercises.GetExercise(ILoop).Update_Date = IIf(IsDBNull(RsEx.Fields("Update_Date").Value), "1/1/1900", RsEx.Fields("Update_Date").Value)
                ' List 7 supplies hold, rest and rate units for the chosen language. One open
                ' recordset serves all three lookups.
                Sql = "Select * from ListCode where ListCode = 7 and LanguageCode = "
                Sql = Sql & Str(Language)
                RsList.Open(Sql, DB, "", False)
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise(ILoop).Hold_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Exercises.GetExercise(ILoop).Hold_Code > 0 Then
                    ' A code of zero or less means no unit, so no lookup is made.
                    While Exercises.GetExercise(ILoop).Hold_Code <> RsList.Fields("Code").Value
                        RsList.MoveNext()
                        If RsList.EOF Then
                            MsgBox("Unable to find language value for hold units. Make sure all lists are translated.", MsgBoxStyle.OkOnly, Security.Title)
                            Exit While
                        End If
                    End While
                    'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Hold_Units. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If Not RsList.EOF Then Exercises.GetExercise(ILoop).Hold_Units = RsList.Fields("Description").Value
                End If
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Rest_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Exercises.GetExercise(ILoop).Rest_Code > 0 Then
                    ' The hold scan left the cursor part way through the list, so the rest
                    ' search starts again from the first row.
                    RsList.MoveFirst()
                    While Exercises.GetExercise(ILoop).Rest_Code <> RsList.Fields("Code").Value
                        RsList.MoveNext()
                        If RsList.EOF Then
                            MsgBox("Unable to find language value for rest units. Make sure all lists are translated.", MsgBoxStyle.OkOnly, Security.Title)
                            Exit While
                        End If
                    End While
                    'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Rest_Units. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If Not RsList.EOF Then Exercises.GetExercise(ILoop).Rest_Units = RsList.Fields("Description").Value
                End If
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Rate_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Exercises.GetExercise(ILoop).Rate_Code > 0 Then
                    RsList.MoveFirst()
                    While Exercises.GetExercise(ILoop).Rate_Code <> RsList.Fields("Code").Value
                        RsList.MoveNext()
                        If RsList.EOF Then
                            MsgBox("Unable to find lange value for weight units. Make sure all lists are translated.", MsgBoxStyle.OkOnly, Security.Title)
                            Exit While
                        End If
                    End While
                    'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Rate_Units. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If Not RsList.EOF Then Exercises.GetExercise(ILoop).Rate_Units = RsList.Fields("Description").Value
                End If
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Weight_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Exercises.GetExercise(ILoop).Weight_Code > 0 Then
                    ' Weight units come from list 6, so the list-7 recordset is closed before
                    ' the same object is reopened.
                    RsList.Close()
                    Sql = "Select * from ListCode where ListCode = 6 and LanguageCode = "
                    Sql = Sql & Str(Language)
                    RsList.Open(Sql, DB, "", False)
                    While Exercises.GetExercise(ILoop).Weight_Code <> RsList.Fields("Code").Value
                        RsList.MoveNext()
                        If RsList.EOF Then
                            MsgBox("Unable to find language value for weight units. Make sure all lists are translated.", MsgBoxStyle.OkOnly, Security.Title)
                            Exit While
                        End If
                    End While
                    'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Weight_Units. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If Not RsList.EOF Then Exercises.GetExercise(ILoop).Weight_Units = RsList.Fields("Description").Value
                End If
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Repetition_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Exercises.GetExercise(ILoop).Repetition_Code < 0 Then GoTo SkipRep
                DsRep.MoveFirst()
                ' DsRep holds every language, so a row must match both the code and the chosen
                ' language. When none does, Repetition_Units keeps its old value.
                While Not ((Exercises.GetExercise(ILoop).Repetition_Code = DsRep.Fields("Code").Value) And (DsRep.Fields("LanguageCode").Value = Language))
                    DsRep.MoveNext()
                    If DsRep.EOF Then Exit While
                End While
                If DsRep.EOF = False Then
                    'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Repetition_Units. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    Exercises.GetExercise(ILoop).Repetition_Units = DsRep.Fields("Description").Value
                End If
SkipRep:
                'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Times_Code. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Exercises.GetExercise(ILoop).Times_Code > 0 Then
                    ' Times units come from list 8.
                    RsList.Close()
                    Sql = "Select * from ListCode where ListCode = 8 and LanguageCode = "
                    Sql = Sql & Str(Language)
                    RsList.Open(Sql, DB, "", False)
                    While Exercises.GetExercise(ILoop).Times_Code <> RsList.Fields("Code").Value
                        RsList.MoveNext()
                        If RsList.EOF Then
                            MsgBox("Unable to find language value for times units. Make sure all lists are translated.", MsgBoxStyle.OkOnly, Security.Title)
                            Exit While
                        End If
                    End While
                    'UPGRADE_WARNING: Could not resolve the default property of object Exercises.GetExercise().Times_Units. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If Not RsList.EOF Then Exercises.GetExercise(ILoop).Times_Units = RsList.Fields("Description").Value
                End If
                ' Closing here lets the next text row reopen RsList with the same object.
                RsList.Close()
            End If
            RsEx.MoveNext()
        Loop
        ' Fewer text rows than exercises means some exercises had no translation and still
        ' show their earlier text.
        If RsEx.RecordCount < Exercises.ExerciseCount() Then
            MsgBox("No Language Information found for all of the exercises.", MsgBoxStyle.OkOnly, Security.Title)
        End If
        ' Redraws the current tab so the new texts show. It runs before RsEx is closed.
        TBProgram_SelectedIndexChanged(TBProgram, Nothing)
        RsEx.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
HandleError:
        ' Error 3021 ends the change quietly. Any other error is reported, and End then shuts
        ' the whole application down.
        If Err.Number = 3021 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        MsgBox("Error in FmPrint Language.  Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
        End
    End Sub




    Private Sub ClearScreen()
        ' The clone is taken before ClearData, so the cleared programme stays available in
        ' FBase.LastExercises.
        FBase.LastExercises = CType(Exercises.Clone(), Selvotro.CExercises)
        Exercises.ClearData()
        FBase.ClearSelect()
        FBase.CTabs.ClearScreen()
        FBase.CTabs2.ClearScreen()
    End Sub

    Private Sub CmLanguage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMLanguage.SelectedIndexChanged
        ' While LoadFlag is nonzero, changes to the selection do not reload the texts.
        If Not LoadFlag Then ChangeLanguage(0)
    End Sub

    Private Sub CmPractitioner_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmPractitioner.Leave
        Dim rs As New CADORecordset
        Dim ExName As String
        Dim NewName As Short
        Dim Resp As Short
        Dim X As String
        'UPGRADE_WARNING: Couldn't resolve default property of object GetReg(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If Not Len(Trim(CmPractitioner.Text)) = 0 And GetReg("Kindred", "False") = "False" And GetReg("Physio", "False") = "False" Then
            ExName = Trim(CmPractitioner.Text)
            'UPGRADE_WARNING: Couldn't resolve default property of object GetReg(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object NewItem(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If (NewItem(ExName, DsPractitioner, "Practitioner_Name") = True) And Not IIf(GetReg("Matrix", "False") = "True", True, False) Then
                'UPGRADE_WARNING: Couldn't resolve default property of object MsgBox(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Resp = MsgBox("This practitioner name does not exist in the list.  Do you wish to add it to the list?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Security.Title)
                If Resp = MsgBoxResult.No Then Exit Sub
                ' The limit is 50 characters, counted after trimming. Focus goes back to the
                ' box so the name can be shortened.
                If Len(ExName) > 50 Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object MsgBox(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    MsgBox("Name of the staff member is too long.  Must be less than 51 characters.", MsgBoxStyle.OkOnly, Security.Title)
                    CmPractitioner.Focus()
                    Exit Sub
                End If
                ' The new code is one above the highest existing code, so a maximum of 12
                ' gives 13. An empty table gives a null maximum, and the first code is then 1.
                X = "Select Max(Practitioner_Code) from Practitioner"
                rs.Open(X, DB, "", False)
                If IsDBNull(rs.Fields(0).Value) = True Then
                    NewName = 1
                Else
                    NewName = rs.Fields(0).Value + 1
                End If
                rs.Close()
                X = "Insert into Practitioner (Practitioner_Name, Practitioner_Code) Values ('"
                ' Apostrophes are doubled to keep the name inside its SQL literal.
                X = X & Replace(ExName, "'", "''") & "', " & NewName.ToString & ")"
                DC.Execute(X)
                'UPGRADE_WARNING: Refresh has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DDA0A4F31C0"'
                DsPractitioner.Requery()
                ' The name is added to the drop-down list so it can be picked without
                ' reloading the form.
                CmPractitioner.Items.Add(CmPractitioner.Text)
            End If
        End If
    End Sub
End Class
