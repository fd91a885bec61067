' Validates and bulk-edits exercise values in three grids (Grid0, Grid1, Grid2), and keeps a
' per-grid scrollbar spinner lined up with the current numeric cell. Single-cell edits pass
' through Grid_BeforeColUpdate. It refuses changes to pyramid cells, to rows that are not
' exercises, and to out-of-range numbers, and it raises CancelTab when it refuses. Clicking a
' column header opens FmGrid for one value and writes that value to every exercise in the phase
' shown by TBProgram. Unit text is turned into codes through the DsRep, DsTimes, DsTime and
' DsWeight recordsets, and the grid is then reloaded, formatted and its combo repopulated. Every
' layout event funnels into GridSpinner, which uses PhaseOffset to map a grid row to an index in
' Exercises.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Leadtools
Imports Leadtools.WinForms
Imports TxTextControl
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System
Imports C1.Win.C1Preview
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Friend Class FmPrint
    Inherits System.Windows.Forms.Form

#Region "Functions"

    ''' <summary>
    ''' When an edit is refused, the cell gets back its old text (X, or empty when the old value was
    ''' DBNull). The checks run in order: an empty new value is always accepted, leaving "Pyr" is
    ''' refused, entering "Pyr" is accepted, and a non-exercise row is refused. In columns 1, 2, 7,
    ''' 9, 11 and 12 the value must be numeric and within 0..999, so "1000" or "x" is refused while
    ''' "0" passes. Other columns are not checked.
    ''' </summary>
    Private Sub Grid_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles Grid0.BeforeColUpdate, Grid1.BeforeColUpdate, Grid2.BeforeColUpdate
        Dim X As String
        If IsDBNull(e.OldValue) Then
            X = ""
        Else
            X = e.OldValue
        End If
        If Len(sender.Columns(e.ColIndex).value) = 0 Then
        ElseIf X = "Pyr" And sender.columns(e.ColIndex).value <> "Pyr" Then
            MsgBox("Pyramid values may not be changed in the grid. Use the Pyramids button to edit.", vbOKOnly, Security.Title)
            sender.Columns(e.ColIndex).value = X
            e.Cancel = True
        ElseIf sender.columns(e.ColIndex).value = "Pyr" Then
        ElseIf Not Exercises.IsExercise(GetExerciseIndex()) Then
            MsgBox("Values for Education Topics may not be changed.", vbOKOnly, Security.Title)
            sender.Columns(e.ColIndex).value = X
            e.Cancel = True
        ElseIf e.ColIndex = 1 Or e.ColIndex = 2 Or e.ColIndex = 7 Or e.ColIndex = 9 Or e.ColIndex = 11 Or e.ColIndex = 12 Then
            If IsNumeric(sender.Columns(e.ColIndex).Value) Then
                ' A valid number leaves here, skipping the CancelTab line; e.Cancel is still False
                ' at this point anyway.
                If sender.Columns(e.ColIndex).Value >= 0 And sender.Columns(e.ColIndex).Value <= 999 Then Exit Sub
            End If
            MsgBox("Field must be a number from 0 to 999.", vbOKOnly, Security.Title)
            sender.Columns(e.ColIndex).value = X
            e.Cancel = True
        End If
        ' CancelTab is only ever set here, never cleared.
        If e.Cancel Then CancelTab = True
    End Sub

    Private Sub Grid_ColResize(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColResizeEventArgs) Handles Grid0.ColResize, Grid1.ColResize, Grid2.ColResize
        GridSpinner(sender)
    End Sub

    Private Sub Grid_HeadClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Grid0.HeadClick, Grid1.HeadClick, Grid2.HeadClick
        'Fill the Grid with user input
        Dim G As C1.Win.C1TrueDBGrid.C1TrueDBGrid, F As FmGrid, Ex As Short, First As Short, Last As Short, Program As Short, G2() As String
        Dim E1 As Short, E2 As Short, E3 As Short, I As Short
        Grid_AfterUpdate(sender, Nothing)
        G = sender
        ' The header of column 0 never opens the dialog, and neither does a grid with no rows.
        If G.Splits(0).Rows.Count = 0 Then
            MsgBox("At least one exercise is required.", vbOKOnly, Security.Title)
            Exit Sub
        ElseIf e.ColIndex = 0 Then
            Exit Sub
        End If
        F = New FmGrid
        ' F.Grid starts as the column index in text form. After the dialog closes, it holds the
        ' value that is copied to every exercise in the phase.
        F.Grid = Trim(e.ColIndex)
        F.ShowDialog(Me)
        ' The grid is re-enabled before the cancel check, so it comes back even when the dialog is
        ' cancelled.
        sender.Enabled = True
        If F.CancelFlag Then Exit Sub

        ' Program..Last is the index range of the selected tab's phase. Tab 0 runs from 0 through
        ' the end of the leading "U" run; tab 1 runs from the first "M" through the end of that
        ' run; tab 2 runs from the first "C" to the end of the list. For example, programs
        ' U,U,M,M,M,C on tab 1 give Program=2 and Last=4. On tab 0, if exercise 0 is not "U", Last
        ' is -1 and nothing is changed.
        If TBProgram.SelectedIndex = 0 Then
            Program = 0
            For E1 = 0 To Exercises.Count - 1
                If Exercises.GetProgram(E1) <> "U" Then
                    Last = E1 - 1
                    Exit For
                Else
                    Last = E1
                End If
            Next E1
        ElseIf TBProgram.SelectedIndex = 1 Then
            ' If no "M" exists, Program stays 0. Then, unless exercise 0 is "M", Last becomes -1
            ' and the update loop runs zero times.
            For E1 = 0 To Exercises.Count - 1
                If Exercises.GetProgram(E1) = "M" Then
                    Program = E1
                    Exit For
                End If
            Next E1
            For E1 = Program To Exercises.Count - 1
                If Exercises.GetProgram(E1) <> "M" Then
                    Last = E1 - 1
                    Exit For
                Else
                    Last = E1
                End If
            Next E1
        Else
            For E1 = 0 To Exercises.Count - 1
                If Exercises.GetProgram(E1) = "C" Then
                    Program = E1
                    Exit For
                End If
            Next E1
            Last = Exercises.Count - 1
        End If
        ' Only entries where IsExercise is true are changed. Columns 1, 2, 5, 7, 9, 11 and 12
        ' store the value directly. Columns 3, 4, 6, 8, 10 and 13 store unit text and then look up
        ' its code.
        For E1 = Program To Last
            If Exercises.IsExercise(E1) Then
                Select Case e.ColIndex
                    Case 1
                        Exercises.GetExercise(E1).Sets = F.Grid
                    Case 2
                        Exercises.GetExercise(E1).Repetitions = F.Grid
                    Case 3
                        Exercises.GetExercise(E1).Repetition_Units = F.Grid
                        ' Each unit lookup resets the code to 0 and scans from the first record
                        ' for a Description equal to the trimmed text, so no match leaves the code
                        ' at 0. When F.Grid is empty, the unit text is cleared but the old code is
                        ' kept.
                        If F.Grid <> "" Then
                            DsRep.MoveFirst()
                            Exercises.GetExercise(E1).Repetition_Code = 0
                            Do Until DsRep.EOF
                                If IsDBNull(DsRep.Fields("Description").Value) OrElse DsRep.Fields("Description").Value <> Trim(Exercises.GetExercise(E1).Repetition_Units) Then
                                    DsRep.MoveNext()
                                Else
                                    Exercises.GetExercise(E1).Repetition_Code = DsRep.Fields("Code").Value
                                    Exit Do
                                End If
                            Loop
                        End If
                    Case 4
                        Exercises.GetExercise(E1).Times_Units = F.Grid
                        If F.Grid <> "" Then
                            DsTimes.MoveFirst()
                            Exercises.GetExercise(E1).Times_Code = 0
                            Do Until DsTimes.EOF
                                If IsDBNull(DsTimes.Fields("Description").Value) OrElse DsTimes.Fields("Description").Value <> Trim(Exercises.GetExercise(E1).Times_Units) Then
                                    DsTimes.MoveNext()
                                Else
                                    Exercises.GetExercise(E1).Times_Code = DsTimes.Fields("Code").Value
                                    ' Frequency is taken from Conversion only when the Times unit
                                    ' matches a record.
                                    Exercises.GetExercise(E1).Frequency = DsTimes.Fields("Conversion").Value
                                    Exit Do
                                End If
                            Loop
                        End If
                    Case 9
                        Exercises.GetExercise(E1).Hold = F.Grid
                    Case 10
                        Exercises.GetExercise(E1).Hold_Units = F.Grid
                        If F.Grid <> "" Then
                            ' The Hold, Rest and Rate units are all resolved against the same
                            ' DsTime recordset.
                            DsTime.MoveFirst()
                            Exercises.GetExercise(E1).Hold_Code = 0
                            Do Until DsTime.EOF
                                If IsDBNull(DsTime.Fields("Description").Value) OrElse DsTime.Fields("Description").Value <> Trim(Exercises.GetExercise(E1).Hold_Units) Then
                                    DsTime.MoveNext()
                                Else
                                    Exercises.GetExercise(E1).Hold_Code = DsTime.Fields("Code").Value
                                    Exit Do
                                End If
                            Loop
                        End If
                    Case 7
                        Exercises.GetExercise(E1).Rest = F.Grid
                    Case 8
                        Exercises.GetExercise(E1).Rest_Units = F.Grid
                        If F.Grid <> "" Then
                            DsTime.MoveFirst()
                            Exercises.GetExercise(E1).Rest_Code = 0
                            Do Until DsTime.EOF
                                If IsDBNull(DsTime.Fields("Description").Value) OrElse DsTime.Fields("Description").Value <> Trim(Exercises.GetExercise(E1).Rest_Units) Then
                                    DsTime.MoveNext()
                                Else
                                    Exercises.GetExercise(E1).Rest_Code = DsTime.Fields("Code").Value
                                    Exit Do
                                End If
                            Loop
                        End If
                    Case 5
                        Exercises.GetExercise(E1).Weight = F.Grid
                    Case 6
                        Exercises.GetExercise(E1).Weight_Units = F.Grid
                        If F.Grid <> "" Then
                            DsWeight.MoveFirst()
                            Exercises.GetExercise(E1).Weight_Code = 0
                            Do Until DsWeight.EOF
                                If IsDBNull(DsWeight.Fields("Description").Value) OrElse DsWeight.Fields("Description").Value <> Trim(Exercises.GetExercise(E1).Weight_Units) Then
                                    DsWeight.MoveNext()
                                Else
                                    Exercises.GetExercise(E1).Weight_Code = DsWeight.Fields("Code").Value
                                    Exit Do
                                End If
                            Loop
                        End If
                    Case 11
                        Exercises.GetExercise(E1).RateVal = F.Grid
                    Case 12
                        Exercises.GetExercise(E1).Rate2 = F.Grid
                    Case 13
                        Exercises.GetExercise(E1).Rate_Units = F.Grid
                        If F.Grid <> "" Then
                            DsTime.MoveFirst()
                            Exercises.GetExercise(E1).Rate_Code = 0
                            Do Until DsTime.EOF
                                If IsDBNull(DsTime.Fields("Description").Value) OrElse DsTime.Fields("Description").Value <> Trim(Exercises.GetExercise(E1).Rate_Units) Then
                                    DsTime.MoveNext()
                                Else
                                    Exercises.GetExercise(E1).Rate_Code = DsTime.Fields("Code").Value
                                    Exit Do
                                End If
                            Loop
                        End If
                End Select
            End If
        Next E1
        ' The phase letter comes from the grid name: Grid0 is "U", Grid1 is "M", and any other
        ' grid is "C". The grid is then rebuilt from the updated Exercises.
        GetGridData(G, IIf(sender.Name = "Grid0", "U", IIf(sender.name = "Grid1", "M", "C")))
        FormatGrid(G)
        PopulateCombo(CMLanguage.SelectedIndex, G)
    End Sub

    ''' <summary>
    ''' Each grid has its own VScrollBar. It is shown only over a visible cell in one of the numeric
    ''' columns, and only when that row maps to an exercise.
    ''' </summary>
    Private Sub GridSpinner(ByVal G As C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        Dim I As Short, CL As C1.Win.C1TrueDBGrid.C1DisplayColumn, SGrid As VScrollBar
        If G.Name = "Grid0" Then
            SGrid = SGrid0
        ElseIf G.Name = "Grid1" Then
            SGrid = SGrid1
        Else
            SGrid = SGrid2
        End If
        ' When FirstRow is -1, row 0 of the phase is tested instead of G.Row.
        If G.CurrentCellVisible And (G.Col = 1 Or G.Col = 2 Or G.Col = 7 Or G.Col = 9 Or G.Col = 11 Or G.Col = 12) And Exercises.IsExercise(IIf(G.FirstRow = -1, 0, G.Row) + PhaseOffset(G)) Then
            Try
                ' Once it is added to the grid's Controls, the spinner is positioned in grid
                ' coordinates. Left is the cell's left edge plus the column width minus the
                ' spinner width, which right-aligns it in the cell. If any step throws, the
                ' spinner is hidden instead.
                G.Controls.Add(SGrid)
                SGrid.Visible = True
                CL = G.Splits(G.SplitIndex).DisplayColumns(G.Col)
                SGrid.Left = G.Splits(G.SplitIndex).GetCellBounds(G.Row, G.Col).Left + CL.Width - SGrid.Width
                SGrid.Top = G.RowTop(G.Row)
                SGrid.Height = CL.Height
            Catch
                SGrid.Visible = False
            End Try
        Else
            SGrid.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Exercises(letter) is used here as the item count of that phase. For example, with U=3, M=4
    ''' and C=2, Grid2 gets offset 7. In Grid1, row 2 maps to 2+3=5, which is an M item, while row 5
    ''' is at or past M, so it maps to 5+3+2=10, the second T item.
    ''' </summary>
    Private Function PhaseOffset(ByVal G As C1.Win.C1TrueDBGrid.C1TrueDBGrid) As Short
        ' Exercises run U, M, C, T (Reorder); Grid1 shows M then T, whose items sit after the C ones.
        If G.Name = "Grid0" Then Return 0
        If G.Name = "Grid2" Then Return Exercises("U") + Exercises("M")
        If G.Row >= Exercises("M") Then Return Exercises("U") + Exercises("C")
        Return Exercises("U")
    End Function

    ''' <summary>
    ''' Row, column, size and scroll changes all move the current cell on screen, so each one
    ''' re-runs GridSpinner to follow that cell or hide the spinner.
    ''' </summary>
    Private Sub Grid_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles Grid0.RowColChange, Grid1.RowColChange, Grid2.RowColChange
        GridSpinner(sender)
    End Sub

    Private Sub Grid_RowResize(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Grid0.RowResize, Grid1.RowResize, Grid2.RowResize
        GridSpinner(sender)
    End Sub

    Private Sub Grid_Scroll(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Grid0.Scroll, Grid1.Scroll, Grid2.Scroll
        GridSpinner(sender)
    End Sub


#End Region


End Class
