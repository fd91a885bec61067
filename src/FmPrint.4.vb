' Shows the exercise list entries for one program code in an editable grid and writes the user's
' edits back into Exercises. GetGridData fills the shared GridData table and binds it to one of
' Grid0, Grid1 or Grid2, and FormatGrid then sizes that grid's columns. Grid_AfterUpdate walks
' Exercises with the same program filter, so each GridData row lines up with the entry it came
' from. It turns the unit text in each row back into codes by scanning the DsRep, DsTimes,
' DsWeight and DsTime record sets. PBDelete_Click removes an entry and then repeats the fill,
' format and combo steps for the active tab.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class FmPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds GridData from scratch and binds it to G. Program "M" also picks up entries whose
    ''' program is "T", and Grid_AfterUpdate depends on this same filter and order to match rows.
    ''' </summary>
    Private Sub GetGridData(ByRef G As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Program As String)
        Dim i As Integer
        Dim dr As DataRow
        Dim ex As Exception
        ' Unbinding can throw, for example while an edit is still pending. In that case UpdateData
        ' commits the edit and the unbind is tried again.
        Try
            G.DataSource = Nothing
        Catch
            G.UpdateData()
            If G.DataSource IsNot Nothing Then G.DataSource = Nothing
        End Try
        ' Clearing the rows and the columns means every call starts from the same fourteen-column
        ' layout, whatever the table held before.
        GridData.Clear()
        GridData.Columns.Clear()
        GridData.Columns.Add("Exercise")
        GridData.Columns.Add("Sets")
        GridData.Columns.Add("Reps")
        GridData.Columns.Add("Rep Units")
        GridData.Columns.Add("Frequency")
        GridData.Columns.Add("Weight")
        GridData.Columns.Add("Weight Units")
        GridData.Columns.Add("Rest")
        GridData.Columns.Add("Rest Units")
        GridData.Columns.Add("Hold")
        GridData.Columns.Add("Hold Units")
        GridData.Columns.Add("Rep")
        GridData.Columns.Add("Freq")
        GridData.Columns.Add("Rate Units")

        For i = 0 To Exercises.Count - 1 ' to grid

            If (Exercises.GetProgram(i) = Program Or (Program = "M" And Exercises.GetProgram(i) = "T")) Then

                Try
                    dr = GridData.NewRow()
                    ' Exercise entries fill every column. Other entries are topics, which show
                    ' their description under "Exercise" and leave all other columns blank.
                    If Exercises.IsExercise(i) Then
                        dr("Exercise") = Exercises.GetExercise(i).ExerciseName
                        ' For pyramid exercises, Sets, Reps and Weight show the text "Pyr" instead
                        ' of a number.
                        dr("Sets") = IIf(Exercises.GetExercise(i).HasPyramids, "Pyr", Exercises.GetExercise(i).Sets)
                        dr("Reps") = IIf(Exercises.GetExercise(i).HasPyramids, "Pyr", Exercises.GetExercise(i).Repetitions)
                        dr("Rep Units") = Exercises.GetExercise(i).Repetition_Units
                        dr("Frequency") = Exercises.GetExercise(i).Times_Units
                        dr("Weight") = IIf(Exercises.GetExercise(i).HasPyramids, "Pyr", Exercises.GetExercise(i).Weight)
                        dr("Weight Units") = Exercises.GetExercise(i).Weight_Units
                        dr("Rest") = Exercises.GetExercise(i).Rest
                        dr("Rest Units") = Exercises.GetExercise(i).Rest_Units
                        dr("Hold") = Exercises.GetExercise(i).Hold
                        dr("Hold Units") = Exercises.GetExercise(i).Hold_Units
                        dr("Rep") = Exercises.GetExercise(i).RateVal
                        dr("Freq") = Exercises.GetExercise(i).Rate2
                        dr("Rate Units") = Exercises.GetExercise(i).Rate_Units
                    Else
                        dr("Exercise") = Exercises.GetTopic(i).Description
                        dr("Sets") = ""
                        dr("Reps") = ""
                        dr("Rep Units") = ""
                        dr("Frequency") = ""
                        dr("Weight") = ""
                        dr("Weight Units") = ""
                        dr("Rest") = ""
                        dr("Rest Units") = ""
                        dr("Hold") = ""
                        dr("Hold Units") = ""
                        dr("Rep") = ""
                        dr("Freq") = ""
                        dr("Rate Units") = ""
                    End If
                    GridData.Rows.Add(dr)

                Catch ex
                    MsgBox("Err in DataSourceChanged - " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
                    End
                End Try


            End If

        Next i

        G.DataSource = GridData

    End Sub


    ''' <summary>
    ''' Sizes every column except the first to fit its contents, then gives the first column the
    ''' width that is left over.
    ''' </summary>
    Private Sub FormatGrid(ByRef G As C1.Win.C1TrueDBGrid.C1TrueDBGrid)

        Dim i As Short
        Dim Cnt As Integer

        Cnt = 0

        If G.Columns.Count = 0 Then
            Exit Sub
        Else
            ' The loop starts at 1, so column 0 is sized only after the total width of the other
            ' columns is known.
            For i = 1 To G.Columns.Count - 1

                G.Splits(0).DisplayColumns(i).AutoSize()
                Cnt = Cnt + G.Splits(0).DisplayColumns(i).Width
            Next

            ' Example: grid width 800, other columns 500 and record selector 20 give 800 - 500 -
            ' 20 - 18 = 262 for the first column.
            Cnt = G.Width - Cnt - G.RecordSelectorWidth - 18 ' remaining for first column

            ' A narrow grid can push the result below zero, so the first column is held at 100
            ' pixels at least.
            If Cnt < 100 Then Cnt = 100

            G.Splits(0).DisplayColumns(0).Width = Cnt

            ' Locking column 0 keeps the exercise or topic name from being edited in the grid.
            G.Splits(0).DisplayColumns(0).Locked = True

        End If
    End Sub


    ''' <summary>
    ''' Copies the edited GridData rows back into the matching Exercises entries. The sender's name
    ''' picks the program code: Grid0 is "U", Grid1 is "M", and any other grid is "C".
    ''' </summary>
    Private Sub Grid_AfterUpdate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Grid0.AfterUpdate, Grid1.AfterUpdate, Grid2.AfterUpdate
        Dim i As Integer
        Dim A As String
        Dim dr As DataRow
        Dim Cnt As Integer

        ' Cnt is the current row in GridData. It only lines up if GridData still holds the rows
        ' built by GetGridData for this same grid and program.
        Cnt = 0

        If eventSender.Name = "Grid0" Then
            A = "U"
        ElseIf eventSender.Name = "Grid1" Then
            A = "M"
        Else
            A = "C"
        End If

        If CBBlanks.CheckState Then
            MsgBox("Changed values will not be reflected on the report because blanks are being printed.", MsgBoxStyle.OkOnly, Security.Title)
        End If

        For i = 0 To Exercises.Count - 1


            ' Only exercise entries are written back. A topic entry still takes up a row, so the
            ' ElseIf branch below moves Cnt past it.
            If Exercises.IsExercise(i) And (Exercises.GetProgram(i) = A Or (A = "M" And Exercises.GetProgram(i) = "T")) Then

                dr = GridData.Rows(Cnt)

                ' Sets and Reps are copied only when numeric, so the "Pyr" placeholder never
                ' overwrites a pyramid exercise's values.
                If IsNumber(dr("Sets")) Then Exercises.GetExercise(i).Sets = dr("Sets")

                If IsNumber(dr("Reps")) Then Exercises.GetExercise(i).Repetitions = dr("Reps")

                Exercises.GetExercise(i).Repetition_Units = dr("Rep Units")

                ' Each unit lookup rewinds its record set, clears the code to 0 and scans for a
                ' Description equal to the trimmed unit text, skipping null descriptions. If
                ' nothing matches, the code stays 0.
                DsRep.MoveFirst()
                Exercises.GetExercise(i).Repetition_Code = 0

                Do While Not DsRep.EOF

                    If IsDBNull(DsRep.Fields("Description").Value) OrElse (DsRep.Fields("Description").Value <> Trim(Exercises.GetExercise(i).Repetition_Units)) Then
                        DsRep.MoveNext()
                    Else
                        Exercises.GetExercise(i).Repetition_Code = DsRep.Fields("Code").Value
                        Exit Do
                    End If

                Loop

                ' A null cell becomes an empty string here. A matching frequency row also sets
                ' Frequency from its Conversion field.
                Exercises.GetExercise(i).Times_Units = VB.IIf(IsDBNull(dr("Frequency")), "", dr("Frequency"))

                DsTimes.MoveFirst()
                Exercises.GetExercise(i).Times_Code = 0

                Do While Not DsTimes.EOF

                    If IsDBNull(DsTimes.Fields("Description").Value) OrElse (DsTimes.Fields("Description").Value <> Trim(Exercises.GetExercise(i).Times_Units)) Then
                        DsTimes.MoveNext()

                    Else

                        Exercises.GetExercise(i).Times_Code = DsTimes.Fields("Code").Value
                        Exercises.GetExercise(i).Frequency = DsTimes.Fields("Conversion").Value
                        Exit Do
                    End If
                Loop

                Exercises.GetExercise(i).Weight = VB.IIf(IsDBNull(dr("Weight")), "", dr("Weight"))

                Exercises.GetExercise(i).Weight_Units = VB.IIf(IsDBNull(dr("Weight Units")), "", dr("Weight Units"))

                DsWeight.MoveFirst()

                ' Weight units whose first ten characters are "Thera-Band" get code 2 directly and
                ' skip the DsWeight lookup. The length check stops Substring from throwing on
                ' shorter text.
                If Exercises.GetExercise(i).Weight_Units.Length >= 10 AndAlso Exercises.GetExercise(i).Weight_Units.Substring(0, 10) = "Thera-Band" Then

                    Exercises.GetExercise(i).Weight_Code = 2

                Else

                    Exercises.GetExercise(i).Weight_Code = 0

                    Do While Not DsWeight.EOF

                        If IsDBNull(DsWeight.Fields("Description").Value) OrElse (DsWeight.Fields("Description").Value <> Trim(Exercises.GetExercise(i).Weight_Units)) Then

                            DsWeight.MoveNext()

                        Else

                            Exercises.GetExercise(i).Weight_Code = DsWeight.Fields("Code").Value
                            Exit Do
                        End If
                    Loop
                End If

                ' A null or empty Rest cell is stored as 0. Hold, Rep and Freq below follow the
                ' same rule.
                Exercises.GetExercise(i).Rest = VB.IIf((IsDBNull(dr("Rest")) = False) AndAlso (dr("Rest") <> ""), dr("Rest"), 0)

                Exercises.GetExercise(i).Rest_Units = VB.IIf(IsDBNull(dr("Rest Units")), "", dr("Rest Units"))
                ' Rest, Hold and Rate units all look up their codes in DsTime, so it is rewound
                ' before each scan.
                DsTime.MoveFirst()
                Exercises.GetExercise(i).Rest_Code = 0

                Do While Not DsTime.EOF

                    If IsDBNull(DsTime.Fields("Description").Value) OrElse (DsTime.Fields("Description").Value <> Trim(Exercises.GetExercise(i).Rest_Units)) Then
                        DsTime.MoveNext()
                    Else
                        Exercises.GetExercise(i).Rest_Code = DsTime.Fields("Code").Value
                        Exit Do
                    End If
                Loop

                Exercises.GetExercise(i).Hold = VB.IIf((IsDBNull(dr("Hold")) = False) AndAlso (dr("Hold") <> ""), dr("Hold"), 0)

                Exercises.GetExercise(i).Hold_Units = VB.IIf(IsDBNull(dr("Hold Units")), "", dr("Hold Units"))
                DsTime.MoveFirst()
                Exercises.GetExercise(i).Hold_Code = 0

                Do While Not DsTime.EOF

                    If IsDBNull(DsTime.Fields("Description").Value) OrElse (DsTime.Fields("Description").Value <> Trim(Exercises.GetExercise(i).Hold_Units)) Then
                        DsTime.MoveNext()
                    Else
                        Exercises.GetExercise(i).Hold_Code = DsTime.Fields("Code").Value
                        Exit Do
                    End If

                Loop

                Exercises.GetExercise(i).RateVal = VB.IIf((IsDBNull(dr("Rep")) = False) AndAlso dr("Rep") <> "", dr("Rep"), 0)
                Exercises.GetExercise(i).Rate2 = VB.IIf((IsDBNull(dr("Freq")) = False) AndAlso dr("Freq") <> "", dr("Freq"), 0)

                Exercises.GetExercise(i).Rate_Units = VB.IIf(IsDBNull(dr("Rate Units")), "", dr("Rate Units"))
                DsTime.MoveFirst()
                Exercises.GetExercise(i).Rate_Code = 0

                Do While Not DsTime.EOF

                    If IsDBNull(DsTime.Fields("Description").Value) OrElse (DsTime.Fields("Description").Value <> Trim(Exercises.GetExercise(i).Rate_Units)) Then
                        DsTime.MoveNext()
                    Else
                        Exercises.GetExercise(i).Rate_Code = DsTime.Fields("Code").Value
                        Exit Do
                    End If

                Loop
                Cnt = Cnt + 1

            ElseIf (Exercises.GetProgram(i) = A Or (A = "M" And Exercises.GetProgram(i) = "T")) Then
                Cnt = Cnt + 1
            End If

        Next i

    End Sub


    Private Sub PBCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBCancel.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' Deletes the selected entry after three checks: the active tab's grid must have rows, more
    ''' than one entry must remain, and the user must confirm.
    ''' </summary>
    Private Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDelete.Click
        ' Tab indexes 0, 1 and 2 belong to Grid0, Grid1 and Grid2. Only the grid on the active tab
        ' is checked for rows.
        If (Grid0.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 0) Or (Grid1.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 1) Or (Grid2.Splits(0).Rows.Count = 0 And TBProgram.SelectedIndex = 2) Then
            MsgBox("No Exercise Selected", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub

        End If

        ' An entry is refused here when it is the only one left in Exercises.
        If Exercises.Count = 1 Then
            MsgBox("The last item may not be deleted from this screen.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        If MsgBox("Are you sure you want to remove this item?", MsgBoxStyle.YesNo, Security.Title) = MsgBoxResult.Yes Then

        Else
            Exit Sub
        End If

        ' Once the entry is removed, the grid rows no longer match Exercises. The active tab's
        ' grid must be rebuilt before any further edits are mapped back.
        Exercises.RemoveAt(GetExerciseIndex())

        ' The tab index sets the program code, using the same mapping as Grid_AfterUpdate: 0 is
        ' "U", 1 is "M" (which also includes "T"), and 2 is "C".
        If TBProgram.SelectedIndex = 0 Then

            GetGridData(Grid0, "U")
            FormatGrid(Grid0)
            PopulateCombo(CMLanguage.SelectedIndex, Grid0)

        ElseIf TBProgram.SelectedIndex = 1 Then

            GetGridData(Grid1, "M")
            FormatGrid(Grid1)
            PopulateCombo(CMLanguage.SelectedIndex, Grid1)

        Else

            GetGridData(Grid2, "C")
            FormatGrid(Grid2)
            PopulateCombo(CMLanguage.SelectedIndex, Grid2)

        End If

        ' FormatTabs runs last, after the active grid has been refilled.
        FormatTabs()

    End Sub

End Class
