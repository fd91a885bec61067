''' <summary>
''' Lets the user view and set a left or right orientation for each exercise in the shared Exercises
''' collection, which must be assigned before the form loads. On load, GetGridData builds a
''' two-column table with one row per collection index, binds it to the grid and turns the
''' Orientation column into a Left/Right radio choice. Moving between rows or editing an orientation
''' shows that row's picture, mirrored horizontally when Left is chosen. Only OK writes the choices
''' back to the exercises, while Cancel closes without saving.
''' </summary>
Public Class FmLeftRightCustom
    Public Exercises As CExercises
    ''' <summary>
    ''' Stays True until GetGridData has finished, so AfterColEdit ignores edits raised while the
    ''' grid is being built.
    ''' </summary>
    Dim LoadFlag As Boolean = True
    Private GridData As New DataTable

    Private Sub PBCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBCancel.Click
        Me.Close()
    End Sub

    Private Sub FmLeftRightCustom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetGridData()
        LoadFlag = False
    End Sub

    Private Sub GetGridData()
        Dim i As Integer
        Dim ni As C1.Win.C1TrueDBGrid.ValueItems
        Dim myVI As C1.Win.C1TrueDBGrid.ValueItem

        Try
            ' Unbinds the grid before its table is cleared; if that fails, it waits 100 ms and
            ' retries once.
            GRList.DataSource = Nothing
        Catch
            System.Threading.Thread.Sleep(100)
            GRList.DataSource = Nothing
        End Try

        ' Both rows and columns are cleared so each call starts again from an empty two-column
        ' table.
        GridData.Clear()
        GridData.Columns.Clear()
        GridData.Columns.Add("Exercise")
        GridData.Columns.Add("Orientation")

        For i = 0 To Exercises.Count - 1
            Try

                Dim r As DataRow = GridData.NewRow
                ' Indexes that are not exercises still get an empty row, which keeps grid row
                ' numbers equal to collection indexes for the other handlers.
                If Exercises.IsExercise(CShort(i)) = True Then
                    r("Exercise") = Exercises.GetExercise(CShort(i)).ExerciseName
                    r("Orientation") = IIf(Exercises.GetExercise(CShort(i)).Left = True, "Left", "Right")
                End If
                GridData.Rows.Add(r)

            Catch ex As Exception
                ' A failure on any row is shown and logged, and then End stops the whole
                ' application.
                MsgBox("Err in DataSourceChanged - " & ex.Message, MsgBoxStyle.OkOnly, Security.Title)
                WriteEvent("FmLeftRightCustom.GetGridData: " & ex.Message)
                End
            End Try
        Next i

        GRList.DataSource = GridData
        ' In Columns(1), Orientation, both the stored and the displayed values are the same "Left"
        ' or "Right" strings that are written above and compared in the handlers.
        ni = GRList.Columns(1).ValueItems
        ni.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.RadioButton

        myVI = New C1.Win.C1TrueDBGrid.ValueItem
        myVI.DisplayValue = "Left"
        myVI.Value = "Left"

        ni.Values.Add(myVI)
        myVI = New C1.Win.C1TrueDBGrid.ValueItem
        myVI.Value = "Right"
        myVI.DisplayValue = "Right"
        ni.Values.Add(myVI)

        GRList.Splits(0).DisplayColumns(1).Width = 100
        ' The Exercise column takes the width left over after the record selector, the 100-pixel
        ' Orientation column and a 10-pixel margin; for example, a 400-wide grid with a 20-wide
        ' selector gives 270.
        GRList.Splits(0).DisplayColumns(0).Width = GRList.Width - GRList.Splits(0).RecordSelectorWidth - GRList.Splits(0).DisplayColumns(1).Width - 10
        GRList.Splits(0).DisplayColumns(0).Locked = True

    End Sub

    Private Sub GRList_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles GRList.RowColChange
        Dim F As New Leadtools.ImageProcessing.FlipCommand

        ' Placeholder rows and exercises without a picture file hide the preview.
        If Not Exercises.IsExercise(CShort(Me.GRList.Row)) OrElse Exercises.GetExercise(CShort(Me.GRList.Row)).Picture = "" Then
            ImPic.Visible = False

        Else
            ImPic.Top = GRList.Top
            ImPic.Width = Me.ClientSize.Width - (GRList.Left + GRList.Width) - 20
            ImPic.Height = ImPic.Width

            ' With a 320-pixel square, "V" gives 200 wide by 320 high, and "H" gives 320 wide by
            ' 200 high.
            If Exercises.GetExercise(CShort(Me.GRList.Row)).Alignment = "V" Then
                ImPic.Width = CInt(ImPic.Height * 0.625)
            ElseIf Exercises.GetExercise(CShort(Me.GRList.Row)).Alignment = "H" Then
                ImPic.Width = ImPic.Height
                ImPic.Height = CInt(ImPic.Height * 0.625)
            Else
                ImPic.Width = ImPic.Height
            End If

            PIC.LoadPic(ImPic, PicPath & Exercises.GetExercise(CShort(Me.GRList.Row)).Picture)
            ' For Left, the loaded image is flipped horizontally in place.
            If Me.GRList.Columns(1).Value = "Left" Then
                F.Horizontal = True
                F.Run(ImPic.Image)
            End If
            ImPic.Visible = True

        End If
    End Sub

    Private Sub GRList_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles GRList.AfterColEdit
        Dim F As New Leadtools.ImageProcessing.FlipCommand

        If LoadFlag = True Then Exit Sub
        ' Reloads the picture after an edit so the flip follows the new orientation.
        PIC.LoadPic(ImPic, PicPath & Exercises.GetExercise(CShort(Me.GRList.Row)).Picture)
        If Me.GRList.Columns(1).Value = "Left" Then
            F.Horizontal = True
            F.Run(ImPic.Image)
        End If
    End Sub

    Private Sub PBOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBOk.Click
        Dim i As Integer


        For i = 0 To Exercises.Count - 1
            If Exercises.IsExercise(i) = True Then
                ' Moves the current row to index i so that Columns(1).Value reads that row's cell.
                GRList.Row = i
                Exercises.GetExercise(CShort(Me.GRList.Row)).Left = CBool(IIf(Me.GRList.Columns(1).Value = "Left", True, False))
            End If
        Next i
        Me.Close()

    End Sub

End Class
