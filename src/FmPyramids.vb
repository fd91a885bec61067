' Builds a per-set pyramid of repetitions and weights for one exercise and shows it in a grid
' bound to the shared GridData table. On load the fields are filled from stored settings and the
' exercise weight. The grid is then filled from the exercise's existing pyramids, or calculated
' the same way the Calc button does it. Calculating and saving both pass ValidFields first, and
' SavePyramid replaces the exercise's pyramids with the grid rows. Exercise must be assigned
' before the form loads, because Load reads it at once.
Imports System.ComponentModel

Public Class FmPyramids

    Public Exercise As CExercise
    ''' <summary>
    ''' Set only after a successful calculation and cleared by SavePyramid. Closing prompts only
    ''' while it is True.
    ''' </summary>
    Private Changed As Boolean = False
    ''' <summary>
    ''' One table is reused by both grid-filling methods and is read back by SavePyramid, so cell
    ''' edits made in the grid are what get saved.
    ''' </summary>
    Dim GridData As New DataTable

#Region "Initialization"
    Private Sub FmPyramids_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnSets.Text = GetReg("Sets", "3")
        EnRepetitions.Text = GetReg("Repetitions", "10")
        EnWeightPercent.Text = GetReg("WPercent", "25")
        EnRepPercent.Text = GetReg("RPercent", "0")

        ' Stored codes are "C" for constant and "D" for decrease, and any other value means
        ' increase. Repetitions default to constant, while weight below defaults to decrease.
        Select Case GetReg("RAction", "C")
            Case "C"
                RBRConstant.Checked = True
            Case "D"
                RBRDecrease.Checked = True
            Case Else
                RBRIncrease.Checked = True
        End Select

        ' CInt rounds the exercise weight to a whole number for display.
        If IsNumber(Exercise.Weight) Then
            EnWeight.Text = CInt(Exercise.Weight)
        End If

        Select Case GetReg("WAction", "D")
            Case "C"
                RBWConstant.Checked = True
            Case "D"
                RBWDecrease.Checked = True
            Case Else
                RBWIncrease.Checked = True
        End Select

        If Exercise.HasPyramids Then
            GetPyramids()
        Else
            ' Running the Calc handler gives a new pyramid at once and sets Changed, so closing
            ' without saving will prompt.
            PBCalc_Click(Me, Nothing)
        End If
    End Sub

    Private Sub FmPyramids_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        Dim S As Integer

        If Changed Then
            ' Yes closes without saving. No validates and saves, and keeps the form open if a
            ' field is invalid. Cancel always keeps the form open.
            S = MsgBox("Do you wish to exit without saving the pyramid information?", MsgBoxStyle.YesNoCancel, Security.Title)
            If S = MsgBoxResult.No Then
                If ValidFields() Then
                    SavePyramid()
                Else
                    e.Cancel = True
                End If
            ElseIf S = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub PBCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCalc.Click
        If ValidFields() Then
            GetGridData()
            Changed = True
        End If
    End Sub

    ''' <summary>
    ''' Fields are checked in a fixed order and checking stops at the first bad one, which gets
    ''' focus. The result stays False unless all five pass.
    ''' </summary>
    Private Function ValidFields() As Boolean
        ValidFields = False
        If Not ValidateNumberField(EnSets.Text, 1, 50) Then
            MsgBox("Enter a valid value between 1 and 50 for Sets.", MsgBoxStyle.OkOnly, Security.Title)
            EnSets.Focus()
        Else
            If Not ValidateNumberField(EnRepetitions.Text, 1, 50) Then
                MsgBox("Enter a valid value between 1 and 50 for Repetitions.", MsgBoxStyle.OkOnly, Security.Title)
                EnRepetitions.Focus()
            Else
                If Not ValidateNumberField(EnWeight.Text, 0, 1000) Then
                    MsgBox("Enter a valid value between 0 and 1000 for Weight.", MsgBoxStyle.OkOnly, Security.Title)
                    EnWeight.Focus()
                Else
                    If Not ValidateNumberField(EnRepPercent.Text, 0, 100) Then
                        MsgBox("Enter a valid value between 0 and 100 for Repetition Percent.", MsgBoxStyle.OkOnly, Security.Title)
                        EnRepPercent.Focus()
                    Else
                        If Not ValidateNumberField(EnWeightPercent.Text, 0, 100) Then
                            MsgBox("Enter a valid value between 0 and 100 for Weight.", MsgBoxStyle.OkOnly, Security.Title)
                            EnWeightPercent.Focus()
                        Else
                            ValidFields = True
                        End If
                    End If
                End If
            End If
        End If
    End Function
#End Region

#Region "Calculate Pyramids"
    ''' <summary>
    ''' With decrease, set 0 gets the full count and each later set drops by one step of the base.
    ''' Increase mirrors this so the last set gets the base. For 10 reps, a 10% step and 3 sets,
    ''' decrease gives 10, 9, 8 and increase gives 8, 9, 10. The Double result is rounded on return.
    ''' </summary>
    Private Function GetRepetitions(ByVal SetNum As Integer) As Integer
        If RBRConstant.Checked Then
            Return EnRepetitions.Text
        ElseIf RBRDecrease.Checked Then
            Return CInt(EnRepetitions.Text) - CInt(EnRepetitions.Text) * StepPercent(EnRepPercent.Text) * 0.01 * SetNum
        Else
            Return CInt(EnRepetitions.Text) - CInt(EnRepetitions.Text) * StepPercent(EnRepPercent.Text) * 0.01 * (CInt(EnSets.Text) - SetNum - 1)
        End If
    End Function

    ' The per-set step is limited only when the smallest set would reach zero or below.
    Private Function StepPercent(ByVal Percent As String) As Double
        If CInt(Percent) * (CInt(EnSets.Text) - 1) < 100 Then Return CInt(Percent)
        ' For 5 sets at 30%, 30*4 = 120 is not below 100, so the step becomes 100/5 = 20 and the
        ' smallest set is 20% of the base. For 3 sets at 25%, 25*2 = 50, so 25 is kept.
        Return 100 / CInt(EnSets.Text)
    End Function

    ''' <summary>
    ''' Uses the same formula as GetRepetitions. A weight of 100 with a 25% step over 3 sets gives
    ''' 100, 75, 50 when decreasing.
    ''' </summary>
    Private Function GetWeight(ByVal SetNum As Integer) As Integer
        If RBWConstant.Checked Then
            Return EnWeight.Text
        ElseIf RBWDecrease.Checked Then
            Return CInt(EnWeight.Text) - CInt(EnWeight.Text) * StepPercent(EnWeightPercent.Text) * 0.01 * SetNum
        Else
            Return CInt(EnWeight.Text) - CInt(EnWeight.Text) * StepPercent(EnWeightPercent.Text) * 0.01 * (CInt(EnSets.Text) - SetNum - 1)
        End If
    End Function
#End Region

#Region "Events"

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        If ValidFields() Then
            SavePyramid()
            Me.Close()
        End If
    End Sub

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "pyramids_setting.htm")
    End Sub

#End Region

#Region "C1 Grid"
    ''' <summary>
    ''' Unbinds the grid, rebuilds the four columns and adds one row per set from GetRepetitions and
    ''' GetWeight before rebinding. A failure on any row shows the error and End stops the whole
    ''' application.
    ''' </summary>
    Private Sub GetGridData()
        Dim i As Integer
        Dim dc As DataRow
        Dim Width As Integer = 0

        GRPyramid.DataSource = Nothing

        GridData.Clear()
        GridData.Columns.Clear()

        GridData.Columns.Add("Set")
        GridData.Columns.Add("Repetitions")
        GridData.Columns.Add("Weight")
        GridData.Columns.Add("Weight Units")

        For i = 0 To CInt(EnSets.Text) - 1
            Try
                dc = GridData.NewRow()
                dc("Set") = i + 1
                dc("Repetitions") = GetRepetitions(i)
                dc("Weight") = GetWeight(i)
                dc("Weight Units") = Exercise.Weight_Units
                GridData.Rows.Add(dc)
            Catch
                Debug.WriteLine(Err.Description)
                MsgBox("Err in Data Source - " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
                End
            End Try
        Next

        GRPyramid.DataSource = GridData

        If GRPyramid.Columns.Count = 0 Then Exit Sub

        ' All columns except the last are auto-sized and their widths summed. The Weight Units
        ' column at index 3 then takes the remaining grid width less a margin and is locked
        ' against editing.
        For i = 0 To GRPyramid.Columns.Count - 2
            GRPyramid.Splits(0).DisplayColumns(i).AutoSize()
            Width += GRPyramid.Splits(0).DisplayColumns(i).Width
        Next

        GRPyramid.Splits(0).DisplayColumns(3).Width = GRPyramid.Width - Width - 21
        GRPyramid.Splits(0).DisplayColumns(3).Locked = True
    End Sub

    ''' <summary>
    ''' Same layout as GetGridData, but rows come from the exercise's stored pyramids. The Set
    ''' column is locked as well, and the width margin is 23 rather than 21.
    ''' </summary>
    Private Sub GetPyramids()
        Dim i As Integer
        Dim dc As DataRow
        Dim Width As Integer = 0

        GRPyramid.DataSource = Nothing

        GridData.Clear()
        GridData.Columns.Clear()

        GridData.Columns.Add("Set")
        GridData.Columns.Add("Repetitions")
        GridData.Columns.Add("Weight")
        GridData.Columns.Add("Weight Units")

        For i = 0 To Exercise.Pyramids.Count - 1
            Try
                dc = GridData.NewRow()
                dc("Set") = i + 1
                dc("Repetitions") = Exercise.Pyramids.GetReps(i)
                dc("Weight") = Exercise.Pyramids.GetWeight(i)
                dc("Weight Units") = Exercise.Weight_Units
                GridData.Rows.Add(dc)
            Catch
                Debug.WriteLine(Err.Description)
                MsgBox("Err in Data Source - " & Err.Description, MsgBoxStyle.OkOnly, Security.Title)
                End
            End Try
        Next

        GRPyramid.DataSource = GridData

        If GRPyramid.Columns.Count = 0 Then Exit Sub

        For i = 0 To GRPyramid.Columns.Count - 2
            GRPyramid.Splits(0).DisplayColumns(i).AutoSize()
            Width += GRPyramid.Splits(0).DisplayColumns(i).Width
        Next

        GRPyramid.Splits(0).DisplayColumns(3).Width = GRPyramid.Width - Width - 23
        GRPyramid.Splits(0).DisplayColumns(3).Locked = True
        GRPyramid.Splits(0).DisplayColumns(0).Locked = True

    End Sub
#End Region

#Region "Save"
    Private Function SavePyramid() As Boolean

        ' Existing pyramids are dropped and rebuilt from the grid in row order. The Set column is
        ' not stored, so a set's number is its position.
        Exercise.Pyramids = Nothing

        For i As Integer = 0 To GridData.Rows.Count - 1
            Exercise.AddPyramid(GridData.Rows(i)("Repetitions"), GridData.Rows(i)("Weight"))
        Next
        Changed = False
        Return True
    End Function
#End Region

    Private Sub GRPyramid_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles GRPyramid.BeforeColUpdate
        ' Only the Repetitions (1) and Weight (2) columns are checked. Cancelling stops the
        ' non-numeric value from being written to the cell.
        If (e.ColIndex = 1 Or e.ColIndex = 2) And Not IsNumber(e.Column.DataColumn.Value) Then
            MsgBox("Field must be numeric.", MsgBoxStyle.OkOnly, Security.Title)
            e.Cancel = True
        End If
    End Sub
End Class
