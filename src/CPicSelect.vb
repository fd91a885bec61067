' Lays out an exercise list as a grid of picture viewers spread over tab pages, PerPage slots per
' page, and lets the user reorder the list by drag and drop or change entries through a shared
' context menu. BuildPage(Ex, ExPerPage) must run first: it stores the list, fixes the column and
' row counts and creates the pages, each filled with viewers and number labels by PopPage.
' RefreshPage then loads pictures or topic text into the selected page's viewers, and TP_Paint
' frames warm-up and cool-down slots. Every slot's global list index is kept in its control's Tag.
' ImPic_MouseDown copies it into MouseOverExercise, which the menu handlers and the drag source
' read.
Imports Leadtools.WinForms
Imports Leadtools

Public Class CPicSelect
    Private TB As TabControl
    ''' <summary>
    ''' Number of slots on each page, set only by BuildPage(Ex, ExPerPage); SetColsRows derives Cols
    ''' and Rows from it.
    ''' </summary>
    Private PerPage As Short
    ''' <summary>
    ''' Cols and Rows stay zero until SetColsRows runs, and every layout function divides by them,
    ''' so no page may be built or painted before that.
    ''' </summary>
    Private Cols As Short
    Private Rows As Short
    Private Exercises As CExercises
    Private Menu As ContextMenu
    Private ABWarmup, ABWorkout, ABCooldown, ABFavorites, ABUser As MenuItem
    Private ABMoveUp, ABMoveDown As MenuItem
    ''' <summary>
    ''' Global index of the slot last pressed, or -1 for none or an empty slot; the context menu
    ''' handlers act on this index.
    ''' </summary>
    Private MouseOverExercise As Short = -1
    Private TTip As ToolTip
    Private myPen As New Pen(Color.Black)
    Private F As New Font("Arial", 8)

    ''' <summary>
    ''' Wires drag-and-drop handlers onto the tab control and builds the one context menu that every
    ''' picture viewer shares.
    ''' </summary>
    Sub New(ByVal TabC As TabControl)
        TB = TabC
        TB.AllowDrop = True
        TB.ShowToolTips = True
        TTip = New ToolTip
        TTip.ShowAlways = True
        AddHandler TB.DragDrop, AddressOf TB_DragDrop
        AddHandler TB.DragEnter, AddressOf TB_DragEnter
        AddHandler TB.DragOver, AddressOf TB_DragOver

        'define the menu
        Dim Sep As MenuItem

        Menu = New ContextMenu
        AddHandler Menu.Popup, AddressOf MMSelect_Popup
        ABWarmup = New MenuItem("Warm Up")
        AddHandler ABWarmup.Click, AddressOf ABWarmup_Click
        Menu.MenuItems.Add(ABWarmup)
        ABWorkout = New MenuItem("Workout")
        AddHandler ABWorkout.Click, AddressOf ABWorkout_Click
        Menu.MenuItems.Add(ABWorkout)
        ABCooldown = New MenuItem("Cool Down")
        AddHandler ABCooldown.Click, AddressOf ABCoolDown_Click
        Menu.MenuItems.Add(ABCooldown)
        Sep = New MenuItem("-")
        Menu.MenuItems.Add(Sep)
        ABFavorites = New MenuItem("Add to Favorites")
        Menu.MenuItems.Add(ABFavorites)
        Sep = New MenuItem("-")
        Menu.MenuItems.Add(Sep)
        Sep = New MenuItem("View/Edit")
        AddHandler Sep.Click, AddressOf ABViewEdit_Click
        Menu.MenuItems.Add(Sep)
        Sep = New MenuItem("Remove")
        AddHandler Sep.Click, AddressOf ABRemove_Click
        Menu.MenuItems.Add(Sep)
        ABMoveUp = New MenuItem("Move Up")
        AddHandler ABMoveUp.Click, AddressOf ABMoveUp_Click
        Menu.MenuItems.Add(ABMoveUp)
        ABMoveDown = New MenuItem("Move Down")
        AddHandler ABMoveDown.Click, AddressOf ABMoveDown_Click
        Menu.MenuItems.Add(ABMoveDown)

        ' "All Users" is added first so it sits at submenu index 0; the practitioners follow at
        ' indexes 1 to n, in recordset order.
        ABFavorites.MenuItems.Add("All Users", AddressOf ABUser_Click)

        DsPractitioner.MoveFirst()
        Do While Not DsPractitioner.EOF
            ABFavorites.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, AddressOf ABUser_Click)
            DsPractitioner.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Maps the clicked favorites submenu item to a practitioner code and inserts the exercise
    ''' under the cursor into Favorites.
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim I As Integer = 0
        Dim Code As Integer
        Dim Source As MenuItem = CType(sender, MenuItem)
        Dim SQL As String
        Dim Ex As Exception

        If Source.Index = 0 Then 'All Users, -1 used in SQL 
            Code = -1
        Else
            DsPractitioner.MoveFirst()
            I = 0
            ' Walks the recordset Index - 1 steps from the first record, since index 0 is "All
            ' Users"; e.g. item index 3 moves twice and lands on the third practitioner, matching
            ' the order in which the constructor added them.
            Do While I <> Source.Index - 1
                DsPractitioner.MoveNext()
                I += 1
            Loop
            Code = CInt(DsPractitioner.Fields("Practitioner_Code").value)
        End If
        SQL = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        SQL = SQL & "Values (" & CStr(Code) & ", "
        SQL = SQL & Exercises.GetExercise(MouseOverExercise).Exercise_Counter.ToString() & ", '"
        ' Single quotes in the code are doubled so the value stays inside the SQL string literal.
        SQL = SQL & Replace(Exercises.GetExercise(MouseOverExercise).Exercise_Code, "'", "''") & "')"
        ' A failing insert, such as a duplicate favorite, is caught and ignored, so the user sees
        ' no message.
        Try
            DC.Execute(SQL)
        Catch Ex
        End Try
    End Sub

    Private Sub SetColsRows()
        'Decide the number of Columns and rows
        If PerPage < 4 Then
            Cols = 1
            Rows = PerPage
        ElseIf PerPage = 4 Or PerPage = 6 Then
            Cols = 2
            Rows = CShort(PerPage \ 2)
        ElseIf PerPage = 9 Or PerPage = 12 Then
            Cols = 3
            Rows = CShort(PerPage \ 3)
        Else 'Per page = 24
            ' Any other PerPage value falls here; 24 gives 6 columns of 4 rows. For 12, the branch
            ' above gives 3 columns of 4 rows.
            Cols = 6
            Rows = CShort(PerPage \ 6)
        End If
    End Sub

    ''' <summary>
    ''' Returns the top-left corner of the number label for a global slot index, one pixel in from
    ''' the cell's left edge and three down from its top.
    ''' </summary>
    Private Function GetLabelLocation(ByVal PicNum As Short, ByVal TP As TabPage) As Point
        'Calculate the point where the Number label goes
        Dim P As Integer
        ' TP.Tag holds the 1-based page number, so subtracting the earlier pages' slots gives the
        ' slot's position on this page; e.g. PerPage 6, page 2, PicNum 9 gives P = 3.
        P = PicNum - (CInt(TP.Tag) - 1) * PerPage
        GetLabelLocation.X = (P Mod Cols) * (TP.Width \ Cols) + 1
        ' Rows share a fixed height of 389 pixels; with Cols 2 and Rows 3, P = 3 lands in column
        ' 1, row 1, so Y = 129 + 3 = 132.
        GetLabelLocation.Y = (P \ Cols) * (389 \ Rows) + 3
    End Function

    ''' <summary>
    ''' Gets the viewer size from the cell size minus a 10-pixel margin, squared to the smaller
    ''' side; "V" then narrows the width and "H" lowers the height to 62.5 percent. E.g. width 600,
    ''' 3 columns, 4 rows: 190 by 87 becomes 87 by 87, and "V" gives 54 by 87.
    ''' </summary>
    Private Function GetPicSize(ByRef TP As TabPage, ByVal A As String) As Size
        Dim W, H As Integer
        W = TP.Width \ Cols - 10
        H = 389 \ Rows - 10
        If W > H Then
            W = H
        Else
            H = W
        End If
        If A = "V" Then
            W = CInt(W * 0.625)
        ElseIf A = "H" Then
            H = CInt(H * 0.625)
        End If
        GetPicSize = New Size(W, H)
    End Function

    ''' <summary>
    ''' Returns where a viewer of the size GetPicSize gives for alignment A goes, so both must use
    ''' the same alignment for a slot.
    ''' </summary>
    Private Function GetPicLocation(ByVal PicNum As Short, ByRef TP As TabPage, ByVal A As String) As Point
        'Calculate where the rasterimageviewer should go depending on number of columns and rows
        Dim W, H As Integer
        Dim X, Y As Integer
        Dim P As Integer
        W = TP.Width \ Cols - 10
        H = 389 \ Rows - 10
        ' The square is centred along the cell's longer side and set 5 pixels in along the shorter
        ' one. With 190 by 87, X = 103 \ 2 = 51 and Y = 5.
        If W > H Then
            Y = 5
            X = (W - H) \ 2
            W = H
        Else
            X = 5
            Y = (H - W) \ 2
            H = W
        End If
        ' Moves a narrowed picture by half the removed space so it stays centred; for 87 pixels,
        ' CLng(32.625) = 33 and 33 \ 2 = 16, so X becomes 67.
        If A = "V" Then
            X += CLng(W - (W * 0.625)) \ 2
        ElseIf A = "H" Then
            Y += CLng(H - (H * 0.625)) \ 2
        End If
        P = PicNum - (CInt(TP.Tag) - 1) * PerPage
        GetPicLocation.X = (P Mod Cols) * (TP.Width \ Cols) + X
        GetPicLocation.Y = (P \ Cols) * (389 \ Rows) + Y
    End Function

    ''' <summary>
    ''' Creates PerPage viewers and number labels for a new page, all at the square "S" size;
    ''' RefreshPage later resizes them to each exercise's alignment.
    ''' </summary>
    Private Sub PopPage(ByRef TP As TabPage)
        'Fill in a new tabpage with Exercise PicBoxes
        Dim I As Integer
        Dim Img As RasterImageViewer
        Dim L As Label

        For I = 0 To PerPage - 1
            Img = New RasterImageViewer
            ' The "ImPic" prefix lets RefreshPage tell the viewers apart from the labels, and Tag
            ' carries the global slot index that the handlers parse back.
            Img.Name = "ImPic" & CStr((CInt(TP.Tag) - 1) * PerPage + I)
            Img.Tag = CStr((CInt(TP.Tag) - 1) * PerPage + I)
            Img.Size = GetPicSize(TP, "S")
            Img.AutoScroll = False
            Img.BorderStyle = System.Windows.Forms.BorderStyle.None
            Img.SizeMode = RasterPaintSizeMode.FitAlways
            Img.Visible = True
            Img.ContextMenu = Menu
            Img.Location = GetPicLocation(CShort((CInt(TP.Tag) - 1) * PerPage + I), TP, "S")
            AddHandler Img.MouseDown, AddressOf ImPic_MouseDown
            AddHandler Img.GiveFeedback, AddressOf ImPic_GiveFeedback
            TP.Controls.Add(Img)
            L = New Label
            L.Name = "Label"
            L.Tag = CStr((CInt(TP.Tag) - 1) * PerPage + I)
            ' Label text is 1-based, so slot 0 is shown as "1.".
            L.Text = CStr((CInt(TP.Tag) - 1) * PerPage + I + 1) & "."
            L.Location = GetLabelLocation(CShort((CInt(TP.Tag) - 1) * PerPage + I), TP)
            L.AutoSize = True
            TP.Controls.Add(L)
        Next I
    End Sub

    ''' <summary>
    ''' Brings every viewer on the selected page in line with the current list: exercises get their
    ''' picture, topics get their text drawn into an image, and empty slots are cleared and reset to
    ''' the square size.
    ''' </summary>
    Private Sub RefreshPage()
        'Fill in a selected tabpage with Exercise PicBoxes
        Dim TP As TabPage = TB.SelectedTab
        Dim Ct As Control
        Dim Img As RasterImageViewer
        Dim L As Label
        Dim M As RasterImage, reg As RasterImageGdiPlusGraphicsContainer
        Dim Grf As Graphics
        Dim bounds As RectangleF
        Dim L_font As Font
        If TP Is Nothing Then Exit Sub
        For Each Ct In TP.Controls
            ' Controls are told apart by the first five characters of their names: "ImPic" for
            ' viewers and "Label" for the labels.
            If Ct.Name.Substring(0, 5) = "ImPic" Then
                Img = CType(Ct, RasterImageViewer)
                'Update this user control if necessary
                If Exercises.IsExercise(CShort(CInt(Img.Tag))) Then
                    Img.Size = GetPicSize(TP, Exercises.GetExercise(CShort(CInt(Img.Tag))).Alignment)
                    Img.Location = GetPicLocation(CShort(CInt(Img.Tag)), TP, Exercises.GetExercise(CShort(CInt(Img.Tag))).Alignment)
                    PIC.LoadPic(Img, PicPath & Exercises.GetExercise(CShort(CInt(Img.Tag))).Picture)
                    ' Exercise details are loaded only when the description is still empty, so
                    ' each exercise is read at most once here.
                    If Exercises.GetExercise(CShort(CInt(Img.Tag))).Exercise_Description = "" Then
                        Exercises.GetExercise(CShort(CInt(Img.Tag))).GetFromDB(False)
                    End If
                    TTip.SetToolTip(Img, Exercises.GetExercise(CShort(CInt(Img.Tag))).ExerciseName)
                ElseIf Exercises.IsTopic(CShort(CInt(Img.Tag))) Then
                    ' A topic has no picture, so its description is drawn as black text on a white
                    ' 16-bit image the size of the viewer, inset 2 pixels on each side.
                    M = New RasterImage(RasterMemoryFlags.Conventional, Img.Width, Img.Height, 16, RasterByteOrder.Bgr, RasterViewPerspective.BottomLeft, Nothing, IntPtr.Zero, 0)
                    reg = M.CreateGdiPlusGraphics()
                    Grf = reg.Graphics
                    Grf.FillRectangle(Brushes.White, 0, 0, Img.Width, Img.Height)

                    bounds.X = 2
                    bounds.Y = 2
                    bounds.Width = Img.Width - 4
                    bounds.Height = Img.Height - 4

                    L_font = New Font("Arial", 8)
                    Grf.DrawString(Exercises.GetTopic(CShort(CInt(Img.Tag))).Description, L_font, Brushes.Black, bounds)
                    L_font.Dispose()
                    Img.Image = M
                    Grf.Dispose()
                    TTip.SetToolTip(Img, Exercises.GetTopic(CShort(CInt(Img.Tag))).Description)
                Else
                    ' Empty slots return to the square size, so a slot that last held a narrowed
                    ' exercise does not keep its old shape.
                    Img.Size = GetPicSize(TP, "S")
                    Img.Location = GetPicLocation(CShort(CInt(Img.Tag)), TP, "S")
                    Img.Image = Nothing
                    TTip.SetToolTip(Img, "")
                End If
            ElseIf Ct.Name.Substring(0, 5) = "Label" Then
                L = CType(Ct, Label)
                ' Labels are moved again and brought to the front so they stay on top of viewers
                ' that were resized or moved.
                L.Location = GetLabelLocation(CShort(CInt(L.Tag)), TP)
                L.BringToFront()
            End If
        Next Ct
        FixFPU()
    End Sub

    Private Sub TB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'Load the appropriate page
        RefreshPage()
    End Sub

    ''' <summary>
    ''' While a drag passes over a tab header, that tab is selected, so a drop can reach any page;
    ''' the selection change runs RefreshPage through TB_SelectedIndexChanged.
    ''' </summary>
    Private Sub TB_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'Are we over a different tab? If so Activate it
        Dim I As Integer
        For I = 0 To TB.TabCount - 1
            If TB.GetTabRect(I).Contains(TB.PointToClient(New Point(e.X, e.Y))) Then
                TB.SelectedIndex = I
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Only swaps the list reference; nothing is redrawn until BuildPage or RefreshPage runs.
    ''' </summary>
    Public Sub UpdateExercises(ByRef ex As CExercises)
        'Get a reference to the exercise List
        Exercises = ex
    End Sub

    ''' <summary>
    ''' Keeps the page count at Exercises.Count \ PerPage + 1. With PerPage 6, 11 exercises give 2
    ''' pages and 12 give 3, so a full last page is always followed by an empty one to drop into.
    ''' </summary>
    Public Sub BuildPage(Optional ByVal Pos As Short = -1)
        'Build an appropriate number of tabs to display all the pictures and the place marker refers to.
        'Pos = -1 is add
        Dim I As Integer
        Dim SelTab As Integer = TB.SelectedIndex
        Dim TP As TabPage
        Dim visibility As Boolean

        visibility = TB.Visible
        ' New pages get their 1-based number in Tag and are filled by PopPage before they join the
        ' tab control, so they need the tab control's display size set first.
        If TB.TabPages.Count < Exercises.Count \ PerPage + 1 Then
            For I = TB.TabPages.Count To Exercises.Count \ PerPage
                'Add some tabs
                TP = New TabPage("Page " & CStr(I + 1))
                TP.BackColor = Color.White
                TP.Tag = CStr(I + 1)
                TP.Width = TB.DisplayRectangle.Width
                TP.Height = TB.DisplayRectangle.Height
                AddHandler TP.Paint, AddressOf TP_Paint
                AddHandler TP.Resize, AddressOf TP_Resize
                PopPage(TP)
                TB.TabPages.Add(TP)
                ' After adding, SelTab points at the page before the last one added.
                SelTab = I - 1
            Next I
            TB.Visible = visibility
        ElseIf TB.TabPages.Count > Exercises.Count \ PerPage + 1 Then
            ' Surplus pages are removed from the end back to the page count needed.
            For I = TB.TabPages.Count To Exercises.Count \ PerPage + 2 Step -1
                'Remove some tabs
                TB.TabPages.RemoveAt(I - 1)
            Next I
        End If
        ' Pos is one past the target index, so it picks the page that holds Pos - 1. With PerPage
        ' 6, Pos 6 gives 6 \ 6 - 1 = 0 and Pos 7 gives 1. Otherwise a part-filled last page, or no
        ' usable earlier selection, selects the last tab, and the earlier tab is kept in any other
        ' case.
        If Pos <> -1 Then
            'Go to the appropriate page
            TB.SelectedIndex = CInt(Pos \ PerPage - IIf((Pos Mod PerPage) = 0, 1, 0))
        ElseIf Exercises.Count Mod PerPage > 0 Or SelTab = -1 Or SelTab >= TB.TabCount Then
            'Add to the end of the last page
            TB.SelectedIndex = TB.TabCount - 1
        Else
            If TB.SelectedIndex <> SelTab Then
                TB.SelectedIndex = SelTab
            End If
        End If
        ' Pos 0 computes index -1, and an empty selection ends up here too; both fall back to the
        ' first page.
        If TB.SelectedIndex = -1 Then
            TB.SelectedIndex = 0
        End If
        ' RefreshPage reloads the viewers, and Invalidate repaints the coloured frames and grid
        ' lines that TP_Paint draws.
        RefreshPage()
        TB.SelectedTab.Invalidate()
        TB.Visible = visibility
        'Set focus to left search box
        FBase.CTabs2.LBFocus()
    End Sub

    ''' <summary>
    ''' Initial setup: stores the per-page count and list, clears all pages, then builds them.
    ''' </summary>
    Public Sub BuildPage(ByRef Ex As CExercises, ByVal ExPerPage As Short)
        'Setup the necessary images, saving Exs internally
        PerPage = ExPerPage
        Exercises = Ex
        TB.TabPages.Clear()
        AddHandler TB.SelectedIndexChanged, AddressOf TB_SelectedIndexChanged
        ' Must come before BuildPage, since PopPage and the layout functions divide by Cols and
        ' Rows.
        SetColsRows()
        BuildPage()
    End Sub

    ''' <summary>
    ''' Relays out the selected page when a page changes size; zero or negative sizes, such as while
    ''' minimised, are skipped.
    ''' </summary>
    Private Sub TP_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TP As TabPage = CType(sender, TabPage)
        If TP.Width <= 0 Or TP.Height <= 0 Then Exit Sub
        'Redraw the page layout 
        RefreshPage()
        TP.Invalidate()
    End Sub

    ''' <summary>
    ''' Paints the page background: red frames around warm-up slots, blue around cool-down slots,
    ''' grid lines between the cells, and a silver band below the grid.
    ''' </summary>
    Private Sub TP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim TP As TabPage = CType(sender, TabPage)
        Dim G As Graphics = e.Graphics
        Dim I, J As Integer
        Dim PicLoc As Point
        Dim PicSize As Size
        Dim Rec As Rectangle
        Dim A As String
        ' First global index on this page, from the 1-based page number in Tag.
        J = PerPage * (CInt(TP.Tag) - 1)
        For I = 0 To PerPage - 1
            If Exercises.GetProgram(CShort(I + J)) = "U" Then
                ' Uses the same alignment RefreshPage used for the viewer, so the frame, 1 pixel
                ' outside it, matches the picture's size and place; non-exercise slots use "S".
                A = CStr(IIf(Exercises.IsExercise(CShort(I + J)), Exercises.GetExercise(CShort(I + J)).Alignment, "S"))
                PicLoc = GetPicLocation(CShort(I + J), TP, A)
                PicSize = GetPicSize(TP, A)
                Rec.X = PicLoc.X - 1
                Rec.Y = PicLoc.Y - 1
                Rec.Width = PicSize.Width + 2
                Rec.Height = PicSize.Height + 2
                G.DrawRectangle(Pens.Red, Rec)
            ElseIf Exercises.GetProgram(CShort(I + J)) = "C" Then
                A = CStr(IIf(Exercises.IsExercise(CShort(I + J)), Exercises.GetExercise(CShort(I + J)).Alignment, "S"))
                PicLoc = GetPicLocation(CShort(I + J), TP, A)
                PicSize = GetPicSize(TP, A)
                Rec.X = PicLoc.X - 1
                Rec.Y = PicLoc.Y - 1
                Rec.Width = PicSize.Width + 2
                Rec.Height = PicSize.Height + 2
                G.DrawRectangle(Pens.Blue, Rec)
            End If
        Next I
        'Draw table lines
        myPen.Width = 1
        ' Vertical separators are drawn only for 2 or 3 columns.
        If Cols = 2 Then
            G.DrawLine(myPen, TP.Width \ 2, 1, TP.Width \ 2, 389)
        ElseIf Cols = 3 Then
            G.DrawLine(myPen, TP.Width \ 3, 1, TP.Width \ 3, 389)
            G.DrawLine(myPen, (TP.Width \ 3) * 2, 1, (TP.Width \ 3) * 2, 389)
        End If

        ' PerPage \ Cols equals Rows for every layout SetColsRows picks, so these are the Rows - 1
        ' borders between the rows.
        For I = 1 To (PerPage \ Cols) - 1
            G.DrawLine(myPen, 1, (389 \ (PerPage \ Cols)) * I + 1, TP.Width, (389 \ (PerPage \ Cols)) * I + 1)
        Next I

        'Draw background over the control positioning menu
        If TP.Height > 400 Then
            ' The area below the 389-pixel grid is filled silver when the page is taller than 400
            ' pixels.
            G.FillRectangle(Brushes.Silver, 1, 390, TP.Width - 1, TP.Height - 390)
        End If

    End Sub

    ''' <summary>
    ''' Runs when the shared menu opens, after ImPic_MouseDown has set MouseOverExercise, and
    ''' enables and checks items for what lies under the cursor.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mItem As MenuItem
        ABWarmup.Checked = False
        ABWorkout.Checked = False
        ABCooldown.Checked = False
        ' Every item is first enabled again, since an earlier popup may have disabled some.
        For Each mItem In Menu.MenuItems
            mItem.Enabled = True
        Next mItem
        ' On an empty slot all items are disabled, separators included. On a topic only View/Edit
        ' and Remove stay usable. On an exercise the item for its program is checked.
        If Not Exercises.IsExercise(MouseOverExercise) Then
            If Not Exercises.IsTopic(MouseOverExercise) Then
                'Not on Exercise or Topic 
                For Each mItem In Menu.MenuItems
                    mItem.Enabled = False
                Next mItem
            Else

                'On Topic
                ABWarmup.Enabled = False
                ABWorkout.Enabled = False
                ABCooldown.Enabled = False
                ABFavorites.Enabled = False
                ABMoveUp.Enabled = False
                ABMoveDown.Enabled = False
            End If
        Else
            'Check the appropriate type box
            If Exercises.GetProgram(MouseOverExercise) = "U" Then
                ABWarmup.Checked = True
            ElseIf Exercises.GetProgram(MouseOverExercise) = "C" Then
                ABCooldown.Checked = True
            Else
                ABWorkout.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The remove, move up and move down items select the slot in FBase.LBSelect and call that
    ''' form's button handler, so they take the same path as its buttons, then the page is reloaded.
    ''' </summary>
    Private Sub ABRemove_Click(ByVal sender As Object, ByVal e As EventArgs)
        FBase.LBSelect.SelectedIndex = MouseOverExercise
        FBase.PBDelete_Click(Me, Nothing)
        RefreshPage()
    End Sub

    Private Sub ABMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs)
        FBase.LBSelect.SelectedIndex = MouseOverExercise
        FBase.PBUp_Click(Me, Nothing)
        RefreshPage()
    End Sub

    Private Sub ABMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs)
        FBase.LBSelect.SelectedIndex = MouseOverExercise
        FBase.PBDown_Click(Me, Nothing)
        RefreshPage()
    End Sub

    ''' <summary>
    ''' Shows an exercise in FmView, loading its details first if the description is empty; any
    ''' other slot reaching here is treated as a topic and opened in FmPatEd by its text number.
    ''' </summary>
    Private Sub ABViewEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Fm As FmView
        Dim Fm2 As FmPatEd
        If Exercises.IsExercise(MouseOverExercise) Then
            Fm = New FmView
            If Exercises.GetExercise(MouseOverExercise).Exercise_Description = "" Then Exercises.GetFromDB(False)
            Fm.Exercise = Exercises.GetExercise(MouseOverExercise)
            Fm.ShowDialog()
        Else
            Fm2 = New FmPatEd
            Fm2.ViewStand = Exercises.GetTopic(MouseOverExercise).TextNumber
            Fm2.ShowDialog()
            FixFPU()
        End If
    End Sub

    Private Sub ABWarmup_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChangeExercise("U")
    End Sub

    Private Sub ABWorkout_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChangeExercise("M")
    End Sub

    Private Sub ABCoolDown_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChangeExercise("C")
    End Sub

    ''' <summary>
    ''' Sets the program code ("U", "M" or "C") of the exercise under the cursor and rewrites its
    ''' list entry with the matching prefix. A topic is left unchanged, but the list is still
    ''' reordered and redrawn.
    ''' </summary>
    Private Sub ChangeExercise(ByVal T As String)
        Dim E As CExercise
        If Exercises.IsExercise(MouseOverExercise) Then
            E = Exercises.GetExercise(MouseOverExercise)
            If E.Exercise_Description = "" Then
                Exercises.GetFromDB(False)
                E = Exercises.GetExercise(MouseOverExercise)
            End If

            ' E is fetched again after a reload above, so the program is set on the object
            ' GetExercise returns at this point.
            E.Program = T
            If T = "U" Then
                FBase.LBSelect.Items.Item(CInt(MouseOverExercise)) = "Warm Up - " & E.ExerciseName
            ElseIf T = "M" Then
                FBase.LBSelect.Items.Item(CInt(MouseOverExercise)) = E.ExerciseName
            Else
                FBase.LBSelect.Items.Item(CInt(MouseOverExercise)) = "Cool Down - " & E.ExerciseName
            End If
        Else
            'Must be a topic

        End If
        ' Reorder runs before the list box is refilled and the page is redrawn, so both show the
        ' new order and Invalidate repaints the frame colours.
        Exercises.Reorder()
        Exercises.RepopulateLB(FBase.LBSelect)
        RefreshPage()
        TB.SelectedTab.Invalidate()
    End Sub

    ''' <summary>
    ''' Hit-tests a point in page coordinates and returns the global slot index under it, or -1 when
    ''' the point is outside the grid or past the last list entry.
    ''' </summary>
    Private Function GetExercise(ByVal X As Integer, ByVal Y As Integer, ByRef TP As TabPage) As Short
        Dim I As Short
        Dim X1, Y1 As Short
        Dim J As Integer
        X1 = -1
        For J = 0 To Cols - 1
            ' Column bands include both edges, so a point on a shared border goes to the first
            ' matching band, the left one.
            If X >= J * (TP.Width \ Cols) And X <= (J + 1) * (TP.Width \ Cols) Then
                X1 = CShort(J + 1)
                Exit For
            End If
        Next J
        Y1 = -1
        For J = 0 To Rows - 1
            If Y >= J * (389 \ Rows) And Y <= (J + 1) * (389 \ Rows) Then
                Y1 = CShort(J + 1)
                Exit For
            End If
        Next J
        If X1 = -1 Or Y1 = -1 Then
            GetExercise = -1
            Exit Function
        End If
        ' E.g. PerPage 6, Cols 2, page 2, point (450, 200) on a 600-wide page: X1 = 2, and Y1 = 2
        ' because 200 is between 129 and 258, so I = 6 + (1 * 2 + 2 - 1) = 9.
        I = CShort(PerPage * (CInt(TP.Tag) - 1) + ((Y1 - 1) * Cols + X1 - 1))
        If I >= Exercises.Count Then
            GetExercise = -1 'Exercises stop at Exercises.Count - 1
            Exit Function
        End If

        GetExercise = I
    End Function

    ''' <summary>
    ''' Records the pressed slot for the context menu; a slot past the end of the list records -1
    ''' and starts no drag.
    ''' </summary>
    Private Sub ImPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If CInt(sender.tag) > Exercises.Count - 1 Then
            MouseOverExercise = -1
        Else
            MouseOverExercise = CShort(CInt(sender.tag))
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' A left press starts a drag whose text is "M" plus the slot index; TB_DragDrop
                ' uses the "M" to tell grid drags from other text.
                sender.DoDragDrop("M" & CStr(sender.tag), DragDropEffects.Copy)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the default drag cursors with PicCursor while a picture is dragged.
    ''' </summary>
    Private Sub ImPic_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        Cursor.Current = PicCursor
    End Sub

    ''' <summary>
    ''' Handles a drop on the selected page: grid drags ("M" plus an index) move or swap entries,
    ''' and any other text is handed to FBase.CTabs2.MoveSearchRow with the target slot. The page is
    ''' then rebuilt and the list box refilled.
    ''' </summary>
    Private Sub TB_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim Fr As CExercise
        Dim To_Exercise, Fr_Exercise As Short
        Dim MsgRetVal As MsgBoxResult
        Dim P As Point
        P = New Point(e.X, e.Y)
        P = TB.SelectedTab.PointToClient(P)
        To_Exercise = GetExercise(P.X, P.Y, TB.SelectedTab)
        ' The source index follows the "M"; a drag whose index does not parse as a Short is
        ' dropped without any change.
        If e.Data.GetData(DataFormats.Text).ToString.Substring(0, 1) = "M" Then
            If Not Short.TryParse(e.Data.GetData(DataFormats.Text).ToString.Substring(1), Fr_Exercise) Then Exit Sub
            'From the picture list - change the order of stuff
            Fr_Exercise = CShort(CInt(e.Data.GetData(DataFormats.Text).ToString.Substring(1)))

            ' A drop onto an empty square or outside the grid only shows the message. Between two
            ' exercises, Yes swaps them, No moves one, and Cancel stops.
            If Fr_Exercise = To_Exercise Then 'Ignore this case 
                Exit Sub
            ElseIf To_Exercise > Exercises.Count - 1 Or To_Exercise = -1 Then
                MsgBox("Exercises must be in order. Blank squares are not allowed.", MsgBoxStyle.OkOnly, Security.Title)
            ElseIf Exercises.IsExercise(Fr_Exercise) And Exercises.IsExercise(To_Exercise) Then
                MsgRetVal = MsgBox("Select Yes if you wish to swap these two exercises or No to reorder to page.", MsgBoxStyle.YesNoCancel, Security.Title)
                If MsgRetVal = MsgBoxResult.Cancel Then Exit Sub
            Else

                MsgBox("Topics may not be moved. They will print out at the end of the program.", MsgBoxStyle.OkOnly, Security.Title)
            End If

            'Moving upwards - need to allow for insert 
            If To_Exercise > Fr_Exercise Then To_Exercise += 1S

            ' This tests the target slot as it was before the adjustment above.
            If Exercises.IsExercise(Fr_Exercise) And Exercises.IsExercise(CShort(IIf(To_Exercise > Fr_Exercise, To_Exercise - 1, To_Exercise))) Then

                Fr = Exercises.GetExercise(Fr_Exercise)

                ' Moving down, the target was raised by one so the insert lands after it. E.g. Fr
                ' 2 and To 5 become To 6; once the original at 2 is removed, the item sits at 5.
                ' Moving up, the insert shifts the original down one, so it is removed at Fr + 1.
                Exercises.InsertExercise(Fr, To_Exercise)
                If Fr_Exercise > To_Exercise Then
                    Exercises.RemoveAt(Fr_Exercise + 1)
                Else
                    Exercises.RemoveAt(Fr_Exercise)
                End If

                ' After the move the displaced target sits next to the moved item, at To + 1
                ' moving up or To - 2 moving down. It is reinserted at the source slot and its
                ' copy removed; e.g. Fr 5, To 2 leaves it at index 5, completing the swap.
                If MsgRetVal = MsgBoxResult.Yes Then
                    'Swap exercises
                    If (Fr_Exercise > To_Exercise) Then
                        'Moving the Top exercise up the list 
                        Fr = Exercises.GetExercise(CShort(To_Exercise + 1))
                        Exercises.InsertExercise(Fr, CShort(Fr_Exercise + 1))
                        Exercises.RemoveAt(To_Exercise + 1)
                    Else 'Fr_Exercise < To_Exercise 
                        'Moving the bottom exercise down the list
                        Fr = Exercises.GetExercise(CShort(To_Exercise - 2))
                        Exercises.InsertExercise(Fr, Fr_Exercise)
                        Exercises.RemoveAt(CInt(To_Exercise - 1))
                    End If
                End If
            End If
            ' BuildPage opens the page holding Pos - 1, so a move to a lower index or an insert passes the next slot.
            If To_Exercise <> -1 And To_Exercise < Fr_Exercise Then To_Exercise += 1S
        Else
            ' Text without the "M" prefix is passed on with the hit-tested slot, which may be -1;
            ' a valid slot is raised by one, as BuildPage expects.
            FBase.CTabs2.MoveSearchRow(e.Data.GetData(DataFormats.Text).ToString, To_Exercise)
            If To_Exercise <> -1 Then To_Exercise += 1S
        End If
        ' BuildPage may add or remove pages for the new count and opens the page of the drop; the
        ' list box is refilled after it to match the new order.
        BuildPage(To_Exercise)
        Exercises.RepopulateLB(FBase.LBSelect)
    End Sub

    ''' <summary>
    ''' Only text drags are accepted, shown with the copy effect.
    ''' </summary>
    Private Sub TB_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of slots per page set by BuildPage(Ex, ExPerPage).
    ''' </summary>
    Public Function GetToPage() As Short
        'return the current To Page
        GetToPage = PerPage
    End Function
End Class
