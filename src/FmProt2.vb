''' <summary>
''' Lets the user edit an ordered list of exercises and education topics. The list is held in
''' Exercises and mirrored row for row in the list box LBSelect. Load creates a CTabs helper on the
''' TB tab control, builds the favorites submenu from DsPractitioner and fills LBSelect from
''' Exercises. Each edit changes Exercises first and then makes the same change in LBSelect at the
''' same index, so the two must stay aligned. Rows arrive by drag and drop through CTabs, and
''' closing the form removes duplicates and reloads from the database.
''' </summary>
Friend Class FmProt2
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Must be assigned before the form loads, because Load passes it to CTabs and calls
    ''' RepopulateLB on it.
    ''' </summary>
    Public Exercises As CExercises
    Private CTabs As CTabs
    Private ABUser As System.Windows.Forms.MenuItem
    Private Sub FmProt2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CTabs = New Selvotro.CTabs(TB, Nothing, Exercises, False)
        ' Opens the tab named by GetReg for "SearchTab", with "Body Area" passed as the default
        ' argument.
        CTabs.SetTab(GetReg("SearchTab", "Body Area"))
        'favorites
        ABFavorites.MenuItems.Add("All Users", AddressOf ABUser_Click)
        ' Item 0 is "All Users", and each later item is one practitioner in DsPractitioner order.
        ' ABUser_Click depends on this order to map a menu index back to a record.
        DsPractitioner.MoveFirst()
        Do Until DsPractitioner.EOF
            ABFavorites.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, AddressOf Me.ABUser_Click)
            DsPractitioner.MoveNext()
        Loop
        LBSelect.ContextMenu = MMenu
        Exercises.RepopulateLB(LBSelect)
    End Sub
    Friend Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDelete.Click
        If LBSelect.SelectedIndex < 0 Then
            Beep()
            MsgBox("You must select a row in order to remove it.", , Security.Title)
            LBSelect.Focus()
            PBDelete.Focus()
            Exit Sub
        End If
        ' Runs only after the guard above, so DeleteRow always has a valid selected index.
        DeleteRow()
    End Sub
    Friend Sub PBDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDown.Click
        If LBSelect.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select an exercise in the list to move it down.", , Security.Title)
            LBSelect.Focus()
            PBDown.Focus()
            Exit Sub
        End If
        If LBSelect.SelectedIndex = LBSelect.Items.Count - 1 Then
            Beep()
            MsgBox("This exercise is already at the bottom of the list.", , Security.Title)
            LBSelect.Focus()
            PBDown.Focus()
            Exit Sub
        End If
        ' Education topics stay fixed, and an exercise may not pass below a topic, so topics keep
        ' their place after the exercises.
        If Exercises.IsTopic(LBSelect.SelectedIndex) Then
            MsgBox("Education Topics may not be moved.", , Security.Title)
            Exit Sub
        End If
        If Exercises.IsTopic(LBSelect.SelectedIndex + 1) Then
            MsgBox("Exercises may not be moved below Education Topics.", , Security.Title)
            Exit Sub
        End If
        Exercises.MoveDown(LBSelect.SelectedIndex)
        LBSelect.Items.Insert(LBSelect.SelectedIndex + 2, LBSelect.Text)
        Dim I As Double = LBSelect.SelectedIndex + 1
        LBSelect.Items.RemoveAt(LBSelect.SelectedIndex)
        LBSelect.SelectedIndex = I
    End Sub
    Friend Sub PBUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBUp.Click
        If LBSelect.SelectedIndex = -1 Then
            Beep()
            MsgBox("You must select an exercise in the list to move it up.", , Security.Title)
            LBSelect.Focus()
            PBUp.Focus()
            Exit Sub
        End If
        If LBSelect.SelectedIndex = 0 Then
            Beep()
            MsgBox("This exercise is already at the top of the list.", , Security.Title)
            LBSelect.Focus()
            PBUp.Focus()
            Exit Sub
        End If
        If Exercises.IsTopic(LBSelect.SelectedIndex) Then
            MsgBox("Education Topics may not be moved.", , Security.Title)
            Exit Sub
        End If
        Exercises.MoveUp(LBSelect.SelectedIndex)
        ' The index is taken before the insert: not every list box moves its selection with it.
        Dim I As Double = LBSelect.SelectedIndex - 1
        LBSelect.Items.Insert(I, LBSelect.Text)
        LBSelect.Items.RemoveAt(I + 2)
        LBSelect.SelectedIndex = I
    End Sub
    Private Sub LBSelect_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LBSelect.DragDrop
        ' The dropped text goes to CTabs with -1 as the second argument. CTabs decides what is
        ' added to Exercises and LBSelect.
        MoveSearchRow(e.Data.GetData(DataFormats.Text).ToString)
    End Sub
    Private Sub LBSelect_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LBSelect.DragEnter
        ' Only text drops are accepted, because DragDrop reads the data as DataFormats.Text.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Public Sub MoveSearchRow(ByVal S As String)
        CTabs.MoveSearchRow(S, -1)
    End Sub
    Private Sub DeleteRow()
        ' Removes the row at the same index from the collection and then from the list box, which
        ' keeps them aligned. Callers must make sure a row is selected.
        Exercises.RemoveAt(LBSelect.SelectedIndex)
        LBSelect.Items.RemoveAt(LBSelect.SelectedIndex)
    End Sub
    Private Sub PBOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBOk.Click
        Close()
    End Sub
    Public Sub ClearSelect()
        LBSelect.Items.Clear()
    End Sub
    Private Sub FmProt2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Exercises.RemoveDupExercises(False, Me.LBSelect) 'remove any dups that may have snuck in 
        Exercises.GetFromDB(False) 'update the audit fields
    End Sub
    Private Sub PBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBHelp.Click
        Help.ShowHelp(Me, HelpPath, "protocols_editing.htm")
    End Sub
    Private Sub MMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MMenu.Popup
        Dim I As MenuItem
        If LBSelect.SelectedIndex = -1 Then
            ' With nothing selected, every context item is disabled, since each handler reads
            ' SelectedIndex.
            For Each I In MMenu.MenuItems
                I.Enabled = False
            Next
            Exit Sub
        End If

        For Each I In MMenu.MenuItems
            I.Enabled = True

        Next
        ABWarmUp.Checked = False
        ABWarmUp.Enabled = True
        ABWorkout.Checked = False
        ABWorkout.Enabled = True
        ABCoolDown.Checked = False
        ABCoolDown.Enabled = True


        ' A row that is neither exercise nor topic gets every item disabled. A topic loses the
        ' program, move and favorites items.
        If Not Exercises.IsExercise(LBSelect.SelectedIndex) Then
            If Not Exercises.IsTopic(LBSelect.SelectedIndex) Then
                For Each I In MMenu.MenuItems
                    I.Enabled = False
                Next
            Else
                ABWarmUp.Enabled = False
                ABWorkout.Enabled = False
                ABCoolDown.Enabled = False
                ABMoveDown.Enabled = False
                ABMoveUp.Enabled = False
                ABFavorites.Enabled = False
            End If

        Else
            ' The checked item shows the exercise's program code: "U" is warm up, "C" is cool
            ' down, and any other code is workout.
            If Exercises.GetProgram(LBSelect.SelectedIndex) = "U" Then
                ABWarmUp.Checked = True
            ElseIf Exercises.GetProgram(LBSelect.SelectedIndex) = "C" Then
                ABCoolDown.Checked = True
            Else
                ABWorkout.Checked = True

            End If
        End If
    End Sub
    Private Sub ABUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim J As Integer = 0
        Dim UC As Integer
        Dim Mi As MenuItem = sender
        ' Index 0 is "All Users" and is stored as practitioner code -1.
        If Mi.Index = 0 Then
            UC = -1
        Else
            DsPractitioner.MoveFirst()
            J = 0
            ' Moves Mi.Index - 1 records from the first. Example: item 3 makes two moves and lands
            ' on the third practitioner, matching the order in Load.
            Do Until J = Mi.Index - 1
                DsPractitioner.MoveNext()
                J = J + 1
            Loop
            UC = DsPractitioner.Fields("Practitioner_Code").value
        End If
        Dim S As String = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        S = S & "Values (" & UC & ", "
        S = S & Exercises.GetExercise(LBSelect.SelectedIndex).Exercise_Counter.ToString & ", '"
        ' Single quotes in the exercise code are doubled so they stay inside the SQL string
        ' literal. The counter is written as a bare number.
        S = S & Replace(Exercises.GetExercise(LBSelect.SelectedIndex).Exercise_Code, "'", "''") & "')"
        Try
            ' Any exception from the insert is caught and ignored, so a failed insert shows no
            ' message.
            DC.Execute(S)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ABRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ABRemove.Click
        PBDelete_Click(Me, Nothing)
    End Sub
    Private Sub ABMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ABMoveUp.Click
        PBUp_Click(Me, Nothing)
    End Sub
    Private Sub ABMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ABMoveDown.Click
        PBDown_Click(Me, Nothing)
    End Sub
    Private Sub ABViewEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ABViewEdit.Click
        If Exercises.IsExercise(LBSelect.SelectedIndex) Then
            Dim F As New FmView
            ' An empty description triggers a reload from the database before the exercise is
            ' shown.
            If Exercises.GetExercise(LBSelect.SelectedIndex).Exercise_Description = "" Then
                Exercises.GetFromDB(False)
            End If
            F.Exercise = Exercises.GetExercise(LBSelect.SelectedIndex)
            F.ShowDialog(Me)
        Else
            Dim F As New FmPatEd()
            ' Topics open FmPatEd on the topic's text number, and FixFPU runs after that dialog
            ' closes.
            F.ViewStand = Exercises.GetTopic(LBSelect.SelectedIndex).TextNumber
            F.ShowDialog()
            FixFPU()
        End If
    End Sub
    Private Sub ABWarmup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABWarmUp.Click
        ' Program codes used by this form: "U" is warm up, "M" is workout and "C" is cool down.
        ChangeExercise("U")
    End Sub
    Private Sub ABWorkout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABWorkout.Click
        ChangeExercise("M")
    End Sub
    Private Sub ABCoolDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ABCoolDown.Click
        ChangeExercise("C")
    End Sub
    Private Sub ChangeExercise(ByVal T As String)
        If Exercises.IsExercise(LBSelect.SelectedIndex) Then
            Dim E As CExercise = Exercises.GetExercise(LBSelect.SelectedIndex)
            If E.Exercise_Description = "" Then
                Exercises.GetFromDB(False)
                ' E is fetched again after the reload, so the program is set on whatever object
                ' the collection holds at that index now.
                E = Exercises.GetExercise(LBSelect.SelectedIndex)
            End If
            E.Program = T
            If T = "U" Then
                ' This label is temporary, because RepopulateLB below rebuilds every row from the
                ' reordered collection.
                LBSelect.Items(LBSelect.SelectedIndex) = "Warm Up - " & E.ExerciseName
            ElseIf T = "M" Then
                LBSelect.Items(LBSelect.SelectedIndex) = E.ExerciseName
            Else
                LBSelect.Items(LBSelect.SelectedIndex) = "Cool Down - " & E.ExerciseName
            End If
        Else
        End If
        ' Reorder runs whether or not the row was an exercise, and RepopulateLB then rebuilds
        ' LBSelect so it matches the collection's new order.
        Exercises.Reorder()
        Exercises.RepopulateLB(LBSelect)
    End Sub
    Private Sub TB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB.SelectedIndexChanged
        ' CTabs is checked because this event can fire before Load creates it.
        If CTabs Is Nothing Or TB.SelectedTab Is Nothing Then Exit Sub
        CTabs.RefreshMenu()
        CTabs.LBFocus()
    End Sub
    Private Sub LBSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBSelect.SelectedIndexChanged
        If LBSelect.SelectedIndex = -1 Then
            GPicHolder.Visible = True
            ImPic.Visible = False
            Exit Sub
        End If

        ' Only exercises with a picture show the image. Topics, empty pictures and no selection
        ' show the placeholder instead.
        If Exercises.IsExercise(LBSelect.SelectedIndex) Then
            If Exercises.GetExercise(LBSelect.SelectedIndex).Picture = "" Then
                GPicHolder.Visible = True
                ImPic.Visible = False
            Else
                Dim I As Integer
                ImPic.Height = 87
                I = 0
                ImPic.Left = 627
                ImPic.Top = 10
                ' The box is sized from a height of 87. Vertical: width 87 × 0.625 ≈ 54, moved
                ' right to 654. Horizontal: 87 wide, about 54 high, moved down to top 37. Any
                ' other alignment gives an 87 by 87 square.
                If Exercises.GetExercise(LBSelect.SelectedIndex).Alignment = "V" Then
                    ImPic.Width = ImPic.Height * 0.625
                    ImPic.Left = 654
                ElseIf Exercises.GetExercise(LBSelect.SelectedIndex).Alignment = "H" Then
                    ImPic.Width = ImPic.Height
                    ImPic.Height = ImPic.Height * 0.625
                    ImPic.Top = 37
                Else
                    ImPic.Width = ImPic.Height
                End If


                ' The file path is PicPath followed by the exercise's picture name.
                PIC.LoadPic(ImPic, PicPath & Exercises.GetExercise(LBSelect.SelectedIndex).Picture)
                GPicHolder.Visible = False
                ImPic.Visible = True

            End If
        Else
            GPicHolder.Visible = True
            ImPic.Visible = False

        End If

    End Sub
End Class
