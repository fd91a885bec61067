' Builds and runs the Favorites tab page, which finds the exercises saved in the Favorites table
' for the chosen practitioner, or for the current Windows user when either registry flag tested in
' PopulateStaff is set. It shows them either as a list with one preview picture or as a paged grid
' of pictures. The constructor reads the tab's stored display defaults and adds the page, and
' InitTab must run next to create the controls, each step placing its controls against ones made
' before it. Search builds its query through GetTabCriteria and GetCriteria, opens DsExercises and
' fills the list or the grid. Each handler that acts on an exercise calls MoveFirst and steps
' forward by a list index, or by StartCounter plus a picture slot, so the list, the slots and the
' recordset must keep the same row order. MoveSearchRow sends chosen rows to the host form's
' selection, while SearchType and NameType, kept in step with the host menus by MenuChange and
' RefreshMenu, decide layout and naming.
Option Strict Off
Option Explicit On
Imports Leadtools
Imports Leadtools.Codecs
Imports Leadtools.ImageProcessing.Color
Imports Leadtools.WinForms
''' <summary>
''' Implements ITab so the host form can drive the page through InitTab, Resize, Clear, Undo,
''' MenuChange, RefreshMenu and MoveSearchRow without knowing its controls.
''' </summary>
Public Class CTabFavorite
    Implements ITab
    ''' <summary>
    ''' The page created in New and added to TB; every control this class makes is placed on it, and
    ''' its size drives all layout arithmetic.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    Private TB As CTabControlCustom
    Private Exercises As CExercises
    ''' <summary>
    ''' "A" or "C". With "C", a row's CommonName is shown when DBLen gives more than 1, otherwise
    ''' field 0, which the query order makes Exercise_Description.
    ''' </summary>
    Private NameType As String
    ''' <summary>
    ''' Created in InitTab for tab id -17. Its Height and GetHeight feed the layout, and
    ''' GetSearchCriteria adds its conditions to the query.
    ''' </summary>
    Private CSearchGroups As CSearchGroups
    Private TTip As ToolTip 'Holds the pointer to the ToolTip object
    Private L As Label 'Holds the pointers to the practitioner dropdown label
    Private CM As ComboBox 'Holds the pointers to the practitioner dropdown
    Private PBSearch, PBView, PBClear, PBRemove, PBNext, PBPrev As Button 'Holds the pointer to the buttons
    Private IM As RasterImageViewer
    Private PHolder As GroupBox 'used for list view pictures and if stand alone picture does not exist
    Private LB As ListBox 'Holds the pointer to the list box for the picture search
    ''' <summary>
    ''' Rows from the last Search, in the same order as the list items and the picture slots.
    ''' Positions are found by MoveFirst followed by one MoveNext per step.
    ''' </summary>
    Private DsExercises As New CADORecordset  'Ds with the exercise records in it
    ''' <summary>
    ''' Set in AddButtons from the search groups' height; the Next and Previous buttons sit 40
    ''' pixels below it.
    ''' </summary>
    Private BTop As Integer 'Stores the actual top of the Pn
    ''' <summary>
    ''' Picture viewers keyed "A" plus slot number. They are added in slot order, so the 1-based
    ''' position T holds slot T-1, which PBRemove_Click and PBView_Click rely on.
    ''' </summary>
    Private ImPic As New Collection 'Stores the images and their unique names
    Private LPic As New Collection 'Stores the labels and their unique names
    ''' <summary>
    ''' Row index shown in slot A0 of the grid; Next and Previous move it by PicCount and it never
    ''' goes below 0.
    ''' </summary>
    Private StartCounter As Short = 0 'Start position of the pictures
    ''' <summary>
    ''' Slot count worked out by PopulatePictures; Clear and an empty Search set it to 0, and Resize
    ''' then skips redrawing the grid.
    ''' </summary>
    Private PicCount As Short 'Number of pictures on the screen
    Private Menu As ContextMenu 'Holds the pointer to the context menu
    ''' <summary>
    ''' Any value other than "L" shows the picture grid; "N" also sets FullBorder in
    ''' PopulatePictures, adding a name label under each picture.
    ''' </summary>
    Private SearchType As String 'L=List only, P=Pictures Only, N=Name Only
    ''' <summary>
    ''' Set by Clear and reset by Undo; RefreshMenu copies it into the host form's undo item.
    ''' </summary>
    Private UndoFlag As Boolean = False 'Are we undoing a search
    Private ParentFBase As Boolean 'Is the parent the fBase form
    ''' <summary>
    ''' Late bound under Option Strict Off, so ClearSelect, Exercises and LBSelect are looked up at
    ''' run time on whatever form holds the tab control.
    ''' </summary>
    Private BForm As Object 'Stores the reference to the Fmbase
    Private ABBookmark, ABView, ABFavorite As MenuItem 'Stores the pointers to the context menu items
    ''' <summary>
    ''' Set at the end of InitTab; Resize does nothing until then because the controls it moves do
    ''' not exist yet.
    ''' </summary>
    Private _initialized As Boolean = False
    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            ' Name is set to "TPFavorite" in New.
            TPName = TP.Name
        End Get
    End Property
    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Initialized = _initialized
        End Get
    End Property
    ''' <summary>
    ''' Builds the one context menu shared by the list, the large viewer and every grid picture. Its
    ''' handlers work out which exercise is meant from the control that opened the menu.
    ''' </summary>
    Private Sub AddMenu()
        Menu = New ContextMenu()
        AddHandler Menu.Popup, AddressOf MMSelect_Popup
        ABBookmark = New MenuItem("Bookmark")
        AddHandler ABBookmark.Click, AddressOf ABBookmark_Click
        Menu.MenuItems.Add(ABBookmark)
        ABFavorite = New MenuItem("Remove From Favorites")
        AddHandler ABFavorite.Click, AddressOf ABFavorite_Click
        Menu.MenuItems.Add(ABFavorite)
        ABView = New MenuItem("View/Edit")
        AddHandler ABView.Click, AddressOf ABViewEdit_Click
        Menu.MenuItems.Add(ABView)
    End Sub
    ''' <summary>
    ''' Runs before the menu shows and sets the items against the row under the menu, so the
    ''' bookmark item can offer either to add or to remove.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As Object, ByVal e As EventArgs)
        Dim Counter3 As Integer
        Dim Index3 As Integer
        Dim Temp As String
        ' The same item serves both add and remove, so the text is reset each time before the row
        ' is checked.
        ABBookmark.Text = "Bookmark" 'Set to false first
        ' In list mode the row comes from the selected index; with nothing selected every item is
        ' disabled.
        If LB.Visible Then
            If LB.SelectedIndex = -1 Then
                ABView.Enabled = False
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
            Else
                ABView.Enabled = True
                ABBookmark.Enabled = True
                ABFavorite.Enabled = True
                Temp = LB.Items(LB.SelectedIndex)
                ' A leading "*" marks a bookmarked exercise; ABBookmark_Click adds and removes it.
                If Temp.Substring(0, 1) = "*" Then
                    ABBookmark.Text = "Remove Bookmark" 'Exercise has also been designated as a favorite
                End If
            End If
        Else
            'Get the counter
            Temp = sender.SourceControl.Name
            ' Picture names are "A" plus the slot number, so the characters after the "A" give the
            ' slot, e.g. "A12" gives 12 and "A7" gives 7.
            Temp = Temp.Substring(1)
            ' When IsNumber rejects the text after the first character, only its last character is
            ' used as the slot number.
            If Not IsNumber(Temp) Then Temp = Temp.Substring(Len(Temp) - 1, 1)  'Get the index of the pic from the name
            ' The slot is offset by the page start to get the row index, e.g. StartCounter 24 and
            ' slot A3 give row 27.
            Index3 = StartCounter + CInt(Temp)
            'Select the record
            DsExercises.MoveFirst()
            Counter3 = 0
            Do Until Counter3 = Index3
                DsExercises.MoveNext()
                Counter3 = Counter3 + 1
            Loop
            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True
            ' Picture mode has no list text to inspect, so the star is read from the record's
            ' description.
            Temp = DsExercises.Fields("Exercise_Description").Value
            If Temp.Substring(0, 1) = "*" Then
                ABBookmark.Text = "Remove Bookmark" 'Exercise has also been designated as a favorite
            End If
        End If  'End of popup features
    End Sub
    ''' <summary>
    ''' Passes Me as the sender, and PBRemove_Click finds the selection itself from the list or the
    ''' grid borders.
    ''' </summary>
    Private Sub ABFavorite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PBRemove_Click(Me, Nothing) 'Simulate effect of the button
    End Sub
    ''' <summary>
    ''' Toggles the bookmark by rewriting the row's description and common name with or without a
    ''' leading "*", then searches again so the change shows.
    ''' </summary>
    Private Sub ABBookmark_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I2 As Integer = 0
        Dim Index2 As Integer
        ' The clicked item, whose text MMSelect_Popup set, decides below whether to add or remove
        ' the star.
        Dim MI As MenuItem = sender
        Dim Temp, SQL As String

        If LB.Visible Then
            Index2 = LB.SelectedIndex
        Else
            'Get the counter
            Temp = MI.GetContextMenu.SourceControl.Name
            Temp = Temp.Substring(1)
            If Not IsNumber(Temp) Then Temp = Temp.Substring(Len(Temp) - 1, 1)  'Get the index of the pic from the name
            Index2 = StartCounter + CInt(Temp)
        End If
        'Select the record to update
        DsExercises.MoveFirst()
        I2 = 0
        ' Moves the recordset to the row being changed; the update below reads its key fields.
        Do Until I2 = Index2
            DsExercises.MoveNext()
            I2 = I2 + 1
        Loop

        ' Compares with the text MMSelect_Popup wrote, so this branch runs only when the selected
        ' description already starts with "*".
        If MI.Text = "Remove Bookmark" Then  'Remove Bookmark
            'Get Exercise_Description
            Temp = DsExercises.Fields("Exercise_Description").Value
            ' Drops the "*" from both the description and the common name. Both carry it because
            ' the add branch below prefixes them together. A null common name (left by a bookmark
            ' set on Client History) stays null.
            Temp = Temp.Substring(1, Len(Temp) - 1)
            ' Single quotes are doubled so the description stays one SQL string literal.
            SQL = "Update Exercise set Exercise_Description = '" & Replace(Temp, "'", "''")
            'Get Common name
            SQL = SQL & "', CommonName = " & UnstarredSql(DsExercises.Fields("CommonName").Value) & " where "
            'Get Counter
            SQL = SQL & "Exercise_Counter = " & DsExercises.Fields("Exercise_Counter").Value
            'Get Code
            SQL = SQL & " and Exercise_Code = '" & DsExercises.Fields("Exercise_Code").Value & "'"
        Else
            ' Appending "" turns a null field into an empty string before Replace, so a null
            ' common name is written as "*" alone.
            SQL = "Update Exercise set Exercise_Description = '*" & Replace(DsExercises.Fields("Exercise_Description").Value & "", "'", "''") 'Add Bookmark
            SQL = SQL & "', CommonName = '*" & Replace(DsExercises.Fields("CommonName").Value & "", "'", "''") & "' where " 'Add Bookmark
            SQL = SQL & "Exercise_Counter = " & DsExercises.Fields("Exercise_Counter").Value  'Add Bookmark
            SQL = SQL & " and Exercise_Code = '" & DsExercises.Fields("Exercise_Code").Value & "'"  'Add Bookmark
        End If
        ' DC runs the update. Search reloads the rows because the list is sorted by description
        ' and the added or removed "*" can change a row's position.
        DC.Execute(SQL) 'Execute SQl command
        Search()
    End Sub
    Private Sub ABViewEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PBView_Click(Me, Nothing) 'Simulate effect of the button
    End Sub
    ''' <summary>
    ''' The combo holds CPractitioner objects and always begins with "All Users", code -1, which
    ''' GetTabCriteria treats as no practitioner filter.
    ''' </summary>
    Private Sub PopulateStaff()  'populates the combo box with all the staff names
        Dim RT As New CADORecordset
        Dim SQL As String
        Dim Temp1 As CPractitioner
        CM.Items.Clear()
        ' With either registry flag set, only "All Users" is offered, because GetTabCriteria then
        ' filters by the Windows user instead of the practitioner.
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            Temp1 = New CPractitioner("All Users", -1)
            CM.Items.Add(Temp1)
        Else
            'Get staff from the database
            SQL = "Select Practitioner_Name, Practitioner_Code from "
            ' Codes 0 and 1 are left out of the list.
            SQL = SQL & "Practitioner where Practitioner_Code > 1 "
            SQL = SQL & "order by Practitioner_Name"
            ' DB is the shared database connection used across the program; the empty string and
            ' False are passed through to CADORecordset.Open.
            RT.Open(SQL, DB, "", False)
            'Add to combo
            Temp1 = New CPractitioner("All Users", -1)
            CM.Items.Add(Temp1)
            Do Until RT.EOF
                Temp1 = New CPractitioner(RT.Fields("Practitioner_Name").value, RT.Fields("Practitioner_Code").value)
                CM.Items.Add(Temp1)
                RT.MoveNext()
            Loop
            RT.Close()
        End If
        ' Starts on "All Users", so the first search covers every practitioner's favorites.
        CM.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Must run before AddButtons, which places the search button under this label.
    ''' </summary>
    Private Sub AddDropDown() 'makes drop down for staff lists
        L = New Label
        L.Text = "Practitioner Name:"
        L.TextAlign = ContentAlignment.TopRight
        ' Sits just under the search groups.
        L.Top = CSearchGroups.Height + 5
        L.Left = 1
        L.Width = 100
        L.Height = 17
        L.ForeColor = Color.Black
        TP.Controls.Add(L)
        CM = New ComboBox
        CM.DropDownStyle = ComboBoxStyle.DropDownList
        CM.Height = 17
        CM.Width = 125
        CM.Left = L.Left + L.Width + 5
        CM.Top = L.Top
        TP.Controls.Add(CM)
        PopulateStaff()
    End Sub
    Private Sub AddButtons() 'adds buttons at the top of the tab
        Dim W As Integer
        ' Gap W between the Next/Previous pair and the page's right edge. For a 1000-pixel page:
        ' (1000 - 670 - 1 - 192) \ 2 = 68, so Previous sits at 740 and Next at 811.
        W = (TP.Width - (TP.Width * 0.67) - 1 - 192) \ 2 'Add space between the bottom buttons and the end of the Panel
        ' A narrow page would give a negative gap, so it is held at 0.
        If W < 0 Then W = 0
        ' Height of the search groups for the strip that holds the paging buttons; Next and
        ' Previous go 40 pixels below it.
        BTop = CSearchGroups.GetHeight(TP.Width - 192 - W, TP.Width - W) + 2
        'First the top buttons
        'First the search button
        PBSearch = New Button
        PBSearch.AccessibleDescription = "Search"
        PBSearch.BackColor = Color.Silver
        PBSearch.Name = "PBSearch"
        PBSearch.ImageAlign = ContentAlignment.MiddleCenter
        PBSearch.Width = 63
        PBSearch.Height = 39
        PBSearch.Left = 1
        ' Uses the label made in AddDropDown, so that call has to come first.
        PBSearch.Top = L.Top + L.Height + 5
        PBSearch.Image = My.Resources.search_63x39
        AddHandler PBSearch.Click, AddressOf PBSearch_Click
        ' Tooltips are added only when the "Bubble" registry value, default "True", is "True"; the
        ' same test guards every tooltip below.
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBSearch, "Find the exercises")
        End If
        TP.Controls.Add(PBSearch)
        'Second View Edit
        PBView = New Button
        PBView.AccessibleDescription = "View Edit"
        PBView.BackColor = Color.Silver
        PBView.Name = "PBView"
        PBView.ImageAlign = ContentAlignment.MiddleCenter
        PBView.Width = 63
        PBView.Height = 39
        PBView.Left = PBSearch.Left + PBSearch.Width + 1
        PBView.Top = PBSearch.Top
        PBView.Image = My.Resources.view_edit_63x39
        AddHandler PBView.Click, AddressOf PBView_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBView, "View/Edit the selected exercise")
        End If
        TP.Controls.Add(PBView)
        'Next the Remove Button
        PBRemove = New Button
        PBRemove.AccessibleDescription = "Remove"
        PBRemove.BackColor = Color.Silver
        PBRemove.Name = "PBRemove"
        PBRemove.ImageAlign = ContentAlignment.MiddleCenter
        PBRemove.Width = 63
        PBRemove.Height = 39
        PBRemove.Left = PBView.Left + PBView.Width + 1
        PBRemove.Top = PBSearch.Top
        PBRemove.Image = My.Resources.remove_63x39
        AddHandler PBRemove.Click, AddressOf PBRemove_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBRemove, "Remove this exercise from the favorites for this user")
        End If
        TP.Controls.Add(PBRemove)
        'Next the Clear Button
        PBClear = New Button
        PBClear.AccessibleDescription = "Clear"
        PBClear.Name = "PBClear"
        PBClear.BackColor = Color.Silver
        PBClear.ImageAlign = ContentAlignment.MiddleCenter
        PBClear.Width = 63
        PBClear.Height = 39
        PBClear.Left = PBRemove.Left + PBRemove.Width + 1
        PBClear.Top = PBSearch.Top
        PBClear.Image = My.Resources.clear_63x39
        AddHandler PBClear.Click, AddressOf PBClear_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBClear, "Clear the Exercise List")
        End If
        TP.Controls.Add(PBClear)
        'Now for the bottom two buttons
        'First the next search button
        PBNext = New Button
        PBNext.AccessibleDescription = "Next"
        PBNext.BackColor = Color.Silver
        PBNext.Name = "PBNext"
        PBNext.Width = 70
        PBNext.Height = 20
        ' 71 pixels right of Previous: its 70-pixel width plus a 1-pixel gap.
        PBNext.Left = TP.Width - 192 - W + 71
        PBNext.Top = BTop + 40
        PBNext.ImageAlign = ContentAlignment.MiddleCenter
        PBNext.Image = My.Resources.next_70x20
        ' Both paging buttons start disabled; Search and the paging handlers enable them once
        ' there are pages to move to.
        PBNext.Enabled = False
        AddHandler PBNext.Click, AddressOf PBNext_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBNext, "Gets the next group of found exercises")
        End If
        TP.Controls.Add(PBNext)
        'Second the previous search button
        PBPrev = New Button
        PBPrev.AccessibleDescription = "Previous"
        PBPrev.BackColor = Color.Silver
        PBPrev.Name = "PBPrev"
        PBPrev.Width = 70
        PBPrev.Height = 20
        PBPrev.Left = TP.Width - 192 - W
        PBPrev.Top = BTop + 40
        PBPrev.ImageAlign = ContentAlignment.MiddleCenter
        PBPrev.Image = My.Resources.back_70x20
        PBPrev.Enabled = False
        AddHandler PBPrev.Click, AddressOf PBPrev_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBPrev, "Gets the previous group of found exercises")
        End If
        TP.Controls.Add(PBPrev)
    End Sub 'End of make buttons
    ''' <summary>
    ''' The result list starts just right of the Clear button and fills the rest of the page down to
    ''' the bottom.
    ''' </summary>
    Private Sub AddList()
        LB = New ListBox
        LB.Name = "LBSearch-17"
        LB.Left = PBClear.Left + PBClear.Width + 1
        LB.IntegralHeight = False
        LB.BackColor = Color.Silver
        LB.Width = TP.Width - LB.Left - 1
        ' Its top depends on the search groups' height for the list's width, so it clears the
        ' search controls above it.
        LB.Top = CSearchGroups.GetHeight(1, LB.Width + 1) + 2
        LB.Height = TP.Height - LB.Top - 2
        LB.Tag = "LBSearch"
        ' Menu must already exist, so AddMenu runs before this in InitTab.
        LB.ContextMenu = Menu
        LB.ForeColor = Color.Black
        AddHandler LB.SelectedIndexChanged, AddressOf LB_SelectedIndexChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(LB, "Double clicking or using the space bar will move the exercise to the Print List. Using the arrow keys on the keyboard allows quick movement through the exercises")
        End If
        AddHandler LB.DoubleClick, AddressOf LB_DoubleClick
        AddHandler LB.KeyDown, AddressOf LB_KeyDown
        ' MouseDown starts a drag and also handles the click count, see LB_MouseDown.
        AddHandler LB.MouseDown, AddressOf LB_MouseDown
        AddHandler LB.GiveFeedback, AddressOf LB_GiveFeedback
        TP.Controls.Add(LB)
    End Sub
    ''' <summary>
    ''' Adds the large preview viewer and a group box of the same size that stands in for it when
    ''' there is no picture to show. Resize and GetPicture later move both.
    ''' </summary>
    Private Sub AddPic()
        'Outline picture area
        IM = New RasterImageViewer()
        Dim PBTop As Integer
        Dim PBLeft As Integer
        Dim MaxPBHeight As Integer
        Dim MaxPBWidth As Integer

        MaxPBWidth = LB.Left - (PBClear.Left + PBClear.Width + 5)
        MaxPBHeight = TP.Height - (PBSearch.Top + PBSearch.Height + 5)
        ' The viewer is kept square, using the smaller of the free width and height; when height
        ' is larger the square is centred in the spare height.
        If MaxPBHeight > MaxPBWidth Then 'Compare to size of the Pn
            PBTop = PBSearch.Top + PBSearch.Height + ((MaxPBHeight - MaxPBWidth) \ 2)
            PBLeft = 1
            MaxPBHeight = MaxPBWidth
        Else
            PBTop = PBSearch.Top + PBSearch.Height + 1
            PBLeft = 1
            MaxPBWidth = MaxPBHeight
        End If
        IM.Tag = "ImView"
        IM.Visible = False
        IM.Top = PBTop   'Selected top
        IM.Left = PBLeft 'Selected left
        IM.Width = MaxPBWidth
        IM.Height = MaxPBHeight
        IM.ContextMenu = Menu
        ' FitAlways scales each loaded image to the viewer's bounds.
        IM.SizeMode = RasterPaintSizeMode.FitAlways
        AddHandler IM.DoubleClick, AddressOf IM_DoubleClick
        TP.Controls.Add(IM)

        ' Shown in the viewer's place whenever a row has no picture or the file fails to load, so
        ' the area is never left blank.
        PHolder = New GroupBox() ' Add ts psuedo picture for illustration instead of crashing
        PHolder.Tag = "PicHolder"
        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        PHolder.Visible = True
        TP.Controls.Add(PHolder)
    End Sub
    ''' <summary>
    ''' Reads the stored defaults for tab id -17 and adds the empty page to the tab control. No
    ''' controls are made here, so InitTab must run before any other member touches them.
    ''' </summary>
    Public Sub New(ByRef Tabctrl As CTabControlCustom, ByRef Exers As CExercises)
        Dim RT As New CADORecordset
        TP = New CTabControlCustom.custom_TabPage
        Dim SQL As String
        TB = Tabctrl
        TP.TabForeColor = Color.Maroon
        Exercises = Exers
        ' Only a parent named "FmBase" gets menu syncing in MenuChange and RefreshMenu.
        If TB.Parent.Name = "FmBase" Then
            ParentFBase = True
        Else
            ParentFBase = False
        End If
        BForm = TB.Parent
        SQL = "Select Name, Criteria, Description, DropDownFlag, MusclesFlag, "
        SQL = SQL & "PictureFlag, ProtocolFlag, MusclesGroupFlag, DefaultNameType, "
        SQL = SQL & "DefaultSearchType2, DefaultSearchType, DefaultNameType2 "
        SQL = SQL & "from Tabs where "
        SQL = SQL & "TabId = -17"
        RT.Open(SQL, DB, "", False)
        TP.Name = "TPFavorite"
        TP.Text = "Favorites"
        ' A tab control named "TBMain2" reads and writes the "2" columns, so each of the two tab
        ' controls keeps its own defaults.
        If TB.Name = "TBMain2" Then
            ' A null stored search type falls back to list mode with anatomical names.
            If IsDBNull(RT.Fields("DefaultSearchType2").Value) Then
                SearchType = "L"
                NameType = "A"
            Else
                SearchType = RT.Fields("DefaultSearchType2").Value
                NameType = RT.Fields("DefaultNameType2").Value
            End If
        Else
            If IsDBNull(RT.Fields("DefaultSearchType").Value) Then
                SearchType = "L"
                NameType = "A"
            Else
                SearchType = RT.Fields("DefaultSearchType").Value
                NameType = RT.Fields("DefaultNameType").Value
            End If
        End If
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        ' Page tag "-17", matching the TabId used in the queries.
        TP.Tag = "-17"
        TP.BackColor = Color.Silver
        TB.TabPages.Add(TP)
    End Sub
    ''' <summary>
    ''' Creates the controls in the order their placement needs: the label before the buttons, the
    ''' buttons before the list, the menu before the list and viewers that attach it, and the list
    ''' before the viewer.
    ''' </summary>
    Public Sub InitTab() Implements ITab.InitTab
        TTip = New ToolTip() 'Initialize the tooltip object
        CSearchGroups = New CSearchGroups(-17, TP, 1, 1, TP.Width, TP.Height)
        AddDropDown()
        AddButtons()
        AddMenu()
        AddList()
        AddPic()
        ' Applies SearchType's layout without clearing or searching.
        ChangeSearchType(False, False) 'Next line sets the look on the tab
        ' Outside FmBase, MenuChange resets the tab to list mode with anatomical names.
        If Not ParentFBase Then MenuChange()  'Change the menu options on fBase
        _initialized = True
    End Sub
    ''' <summary>
    ''' Shows the picture for the list's selected row, or the placeholder when the row has none.
    ''' </summary>
    Private Sub LBSearchSelect()
        Dim T As Short

        If DsExercises Is Nothing Then Exit Sub
        If LB.SelectedIndex = -1 Then
            Exit Sub
        End If
        DsExercises.MoveFirst()
        T = 0
        ' The list and the recordset share order, so the selected index is also the row position.
        Do Until T = LB.SelectedIndex
            DsExercises.MoveNext()
            T = T + 1
        Loop
        If IsDBNull(DsExercises.Fields("Picture").Value) Then
            IM.Visible = False
            PHolder.Visible = True
        Else
            GetPicture(DsExercises.Fields("Picture").Value, DsExercises.Fields("Alignment").Value)
        End If
        ' Hands focus back to the list so arrow keys keep moving through the exercises.
        LB.Focus()
    End Sub
    ''' <summary>
    ''' Sizes and places the preview viewer for the alignment A, then loads file P plus ".cmp" from
    ''' PicPath, showing the placeholder instead when loading fails. L here is a local integer that
    ''' hides the label field for this method.
    ''' </summary>
    Public Sub GetPicture(ByVal P As String, ByVal A As String)
        'Draws the selected picture on the screen P=Picture name, a=alignment
        'make sure pictures are drawn properly by checking alignment, width, and height
        Dim T, L, W, H As Integer
        If IsDBNull(P) Then
            IM.Visible = False
            PHolder.Visible = True
            Exit Sub
        End If
        PHolder.Visible = False
        IM.Visible = True
        ' Free box to fit into: width W, height H below the Next button, left edge L.
        W = TP.Width - PBSearch.Left - 5
        L = LB.Left + LB.Width + 1
        T = PBNext.Top
        H = TP.Height - PBNext.Top
        ' "V" is portrait at width = height x 0.625. Example W 200, H 400: 400 x 0.625 = 250 is
        ' too wide, so H becomes 200 x 1.6 = 320, top moves down (400 - 320) \ 2 = 40, width is
        ' 200.
        If A = "V" Then
            If H * 0.625 > W Then
                T = T + ((H - (W * 1.6)) \ 2)
                H = W * 1.6
            End If
            IM.Height = H
            IM.Width = H * 0.625
            IM.Left = L + ((W - (H * 0.625)) \ 2)
            IM.Top = T
        ElseIf A = "H" Then
            If W * 0.625 > H Then
                L = L + ((W - (H * 1.6)) \ 2)
                W = H * 1.6
            End If
            IM.Height = W * 0.625
            IM.Width = W
            IM.Left = L
            IM.Top = T + ((H - (W * 0.625)) \ 2)
        Else
            ' Any other alignment gets a square of the smaller side, centred along the longer one.
            If W > H Then
                IM.Height = H
                IM.Width = H
                IM.Left = L + ((W - H) \ 2)
                IM.Top = T
            Else
                IM.Height = W
                IM.Width = W
                IM.Left = L
                IM.Top = T + ((H - W) \ 2)
            End If
        End If
        ' A failed load leaves the placeholder showing instead of an empty viewer.
        If Not LoadPic(IM, PicPath & P & ".cmp") Then
            IM.Visible = False
            PHolder.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Marks the selected grid picture. BorderStyle None is the selection flag, which the click,
    ''' remove and view handlers test, and a red frame is drawn into its image. All others get
    ''' FixedSingle and a white frame. Passing Nothing deselects every visible picture.
    ''' </summary>
    Public Sub SelectPicture(ByRef ImPicHolder As RasterImageViewer)
        Dim Pic As Control
        Dim G As Graphics
        Dim Temp As RasterImageViewer
        Dim Temp2 As RasterImageGdiPlusGraphicsContainer

        For Each Pic In TP.Controls
            ' Only grid viewers carry the "ImPic" tag; the large preview viewer is tagged "ImView"
            ' and is skipped.
            If Pic.Tag = "ImPic" Then
                Temp = Pic
                If ImPicHolder Is Nothing Then
                    If Temp.BorderStyle = BorderStyle.None And Temp.Visible Then
                        Temp.BorderStyle = BorderStyle.FixedSingle
                        Try
                            ' The frame is drawn into the image itself through a GDI+ graphics
                            ' container; a viewer without an image throws, and the Catch skips
                            ' that frame.
                            Temp2 = Temp.Image.CreateGdiPlusGraphics()
                            G = Temp2.Graphics
                            G.DrawRectangle(System.Drawing.Pens.White, 0, 0, Temp.Width - 1, Temp.Height - 1)
                            G.Dispose()
                            Temp2.Dispose()
                        Catch  'Not actually an image
                        End Try
                    End If
                ElseIf Pic.Name = ImPicHolder.Name Then
                    Temp.BorderStyle = BorderStyle.None
                    Try
                        Temp2 = Temp.Image.CreateGdiPlusGraphics()
                        G = Temp2.Graphics
                        G.DrawRectangle(System.Drawing.Pens.Red, 0, 0, Temp.Width - 1, Temp.Height - 1)
                        G.Dispose()
                        Temp2.Dispose()
                    Catch  'Not actually an image
                    End Try
                Else
                    ' Only a picture that was selected is changed, so the white frame is painted
                    ' over the old red one once.
                    If Temp.BorderStyle = BorderStyle.None Then
                        Temp.BorderStyle = BorderStyle.FixedSingle
                        Try
                            Temp2 = Temp.Image.CreateGdiPlusGraphics()
                            G = Temp2.Graphics
                            G.DrawRectangle(System.Drawing.Pens.White, 0, 0, Temp.Width - 1, Temp.Height - 1)
                            G.Dispose()
                            Temp2.Dispose()
                        Catch  'Not actually an image
                        End Try
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' A BorderStyle of 0, None, means the picture is already selected, so nothing is redrawn.
    ''' </summary>
    Private Sub ImPic_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        If eventSender.BorderStyle = 0 Then   'picture already selected! Don't select it again.
            Exit Sub
        End If
        'Ensure only one currently selected picture
        SelectPicture(eventSender)
        eventSender.focus() 'Give the image the focus
    End Sub
    ''' <summary>
    ''' A left press starts a drag whose text is the row index, e.g. "A7" on a page starting at 24
    ''' drags "31". The click count is then handled here.
    ''' </summary>
    Private Sub ImPic_MouseDown(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim T As String

        If e.Button = Windows.Forms.MouseButtons.Left Then
            T = eventSender.Name.SubString(1)
            If IsNumeric(T) Then
                eventSender.DoDragDrop(CStr(StartCounter + CInt(T)), DragDropEffects.Copy) 'Begin the drag and drop for the image
            Else
                ' When the text after "A" is not numeric, its second character is taken as the
                ' slot.
                eventSender.DoDragDrop(CStr(StartCounter + CInt(T.Substring(1, 1))), DragDropEffects.Copy) 'Begin the drag and drop for the image
            End If
        End If
        ' Dispatches by e.Clicks to the double-click action, which adds the exercise, or to
        ' selection.
        If e.Clicks = 2 Then
            ImPic_DblClick(eventSender, e)
        ElseIf e.Clicks = 1 Then
            ImPic_ClickEvent(eventSender, e)
        End If
    End Sub
    ''' <summary>
    ''' Makes one grid viewer, parents it on the page with tag "ImPic" so SelectPicture and
    ''' PicturesClear find it, and stores it in ImPic under Name. PopulatePictures calls this only
    ''' after a lookup of that key fails.
    ''' </summary>
    Private Function AddPictures(ByVal Name As String) As RasterImageViewer
        AddPictures = New RasterImageViewer()
        AddHandler AddPictures.Click, AddressOf ImPic_ClickEvent
        AddHandler AddPictures.MouseDown, AddressOf ImPic_MouseDown
        AddHandler AddPictures.DoubleClick, AddressOf ImPic_DblClick
        AddHandler AddPictures.KeyDown, AddressOf ImPic_KeyDownEvent
        AddHandler AddPictures.GiveFeedback, AddressOf LB_GiveFeedback
        AddPictures.Parent = TP
        AddPictures.Tag = "ImPic"
        AddPictures.Name = Name
        ' FixedSingle is the unselected state in SelectPicture's scheme.
        AddPictures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        AddPictures.Visible = False
        AddPictures.AutoScroll = False
        AddPictures.SizeMode = RasterPaintSizeMode.FitAlways
        AddPictures.ContextMenu = Menu
        ' No mouse interaction, so clicks select and drag rather than pan or zoom.
        AddPictures.InteractiveMode = RasterViewerInteractiveMode.None
        ImPic.Add(AddPictures, Name)
    End Function
    ''' <summary>
    ''' Appends the row for this slot to the selection; Location -1 means add at the end.
    ''' </summary>
    Private Sub ImPic_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim T As String
        T = eventSender.Name.SubString(1)
        If IsNumeric(T) Then
            MoveSearchRow(StartCounter + CInt(T), -1)
        Else
            MoveSearchRow(StartCounter + CInt(T.Substring(1, 1)), -1)
        End If
    End Sub
    ''' <summary>
    ''' Appends the list's selected row; MoveSearchRow ignores an index of -1.
    ''' </summary>
    Private Sub Im_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        MoveSearchRow(LB.SelectedIndex, -1)
    End Sub
    Private Sub ImPic_KeyDownEvent(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim T As String
        ' Enter or Space adds the focused picture's exercise, as a double-click does.
        If eventArgs.KeyCode = Keys.Enter Or eventArgs.KeyCode = Keys.Space Then
            T = eventSender.Name.SubString(1)
            If IsNumeric(T) Then
                MoveSearchRow(StartCounter + CInt(T), -1)
            Else
                MoveSearchRow(StartCounter + CInt(T.Substring(1, 1)), -1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides grid viewers and labels without disposing them, because PopulatePictures reuses them
    ''' by key.
    ''' </summary>
    Private Sub PicturesClear() 'Get rid of all the pictures and labels
        Dim Pic As Control
        For Each Pic In TP.Controls
            If Pic.Tag = "ImPic" Or Pic.Tag = "LPic" Then
                Pic.Visible = False
            End If
        Next Pic
    End Sub
    ''' <summary>
    ''' Only creates and stores the label; PopulatePictures sets its parent, tag, position and text.
    ''' </summary>
    Private Function AddLabels(ByVal Name As String) As Label 'Adds a label to the array and returns it
        AddLabels = New Label
        LPic.Add(AddLabels, Name)
    End Function
    ''' <summary>
    ''' Lays out one page of the grid starting at row Start, reusing viewers and labels by slot key.
    ''' It returns True when the rows ran out, so callers know there is no next page.
    ''' </summary>
    Public Function PopulatePictures(ByRef Start As Short) As Boolean
        'Sets the pictures on the tab, Start = initial exercise to place in first picture
        Dim Index As Short
        Dim Comment As String
        Dim ITop, IHeight, IWidth, WBorder As Short 'Great names eh?
        Dim I As Short
        Dim Page, K, H, LocationX, CSpacer, RTop, R, C, RHeight, RSpacer, TR, CIndex, CWidth As Short
        Dim TempLabel As Label
        Dim TempImage As RasterImageViewer
        Dim FullBorder As Boolean
        Call PicturesClear()
        ' Name labels are drawn only in search type "N"; each cell then needs 15 more pixels of
        ' height.
        FullBorder = IIf(SearchType = "N", True, False)
        ' page = label on top and border at the far end
        LocationX = 1
        CWidth = TP.Width
        ' Rows start below whichever is lower, the Next button or the search groups.
        RTop = IIf(PBNext.Top + PBNext.Height > CSearchGroups.Height, PBNext.Top + PBNext.Height + 1, CSearchGroups.Height + 1)
        H = TP.Height - RTop - 1
        If FullBorder Then 'Get border spaces
            ' Cell pitch is 115 pixels with labels, 100 without. Example without labels, width 800
            ' and H 350: R = 3 rows, 8 columns, C = 24 slots.
            R = H \ 115
            If R < 1 Then R = 1
            C = (CWidth \ 115) * R
        Else
            R = H \ 100
            If R < 1 Then R = 1
            C = (CWidth \ 100) * R
        End If
        PicCount = C
        If FullBorder Then
            Page = 15
        Else
            Page = 0
        End If
        ' Cell size K: RHeight = 350 / 3, stored as 117. Eight columns of 117 exceed 800, so K =
        ' 800 / 8 = 100 and RHeight becomes 100.
        RHeight = (H / R) - Page
        If RHeight * (C / R) > CWidth Then
            K = CWidth / (C / R)
            RHeight = K
        Else
            K = RHeight
        End If
        ' Leftover space is split evenly between and around the cells: CSpacer = (800 - 800) / 9 =
        ' 0, RSpacer = (350 - 300) / 4 = 12.5, stored as 12.
        CSpacer = ((CWidth - (K * (C / R))) / ((C / R) + 1))
        RSpacer = (H - (RHeight * R + Page * R)) / (R + 1)
        Index = 0
        ' PicCount is already set when this returns with no rows.
        If DsExercises Is Nothing Then Exit Function
        DsExercises.MoveFirst()
        ' Moves the cursor to the page's first row.
        Do Until Index = Start
            DsExercises.MoveNext()
            Index = Index + 1
        Loop
        Index = 0
        TR = 0
        ' Stops at the last row or once all C slots are filled.
        Do Until DsExercises.EOF Or Index = C
            ' Column within the current row; with 8 columns, slot 10 is column 2 of row 1, so its
            ' left is 2 x 100 + 0 x 3 + 1 = 201.
            CIndex = Index - (TR * (C / R))
            'Add RasterImageViewer Objects
            Try
                TempImage = ImPic("A" & Index + (I * 100))
            Catch ex As Exception
                TempImage = AddPictures("A" & Index + (I * 100))
            End Try
            ' With no Picture value, the cell gets the square size and position.
            If Not IsDBNull(DsExercises.Fields("Picture").Value) Then 'align pictures standing or lying
                ' Landscape: height K x 2.5 \ 4, e.g. 250 \ 4 = 62 for K 100, centred down by (100
                ' - 62) / 2 = 19.
                If DsExercises.Fields("Alignment").Value = "H" Then
                    WBorder = K   'Save for the comment
                    IHeight = K * 2.5 \ 4 'W:H ratio of 4:2.5
                    IWidth = (CIndex * K) + (CSpacer * (CIndex + 1)) + LocationX
                    ITop = RTop + (TR * (RHeight + Page)) + (RSpacer * (TR + 1)) + ((RHeight - IHeight) / 2)
                ElseIf DsExercises.Fields("Alignment").Value = "V" Then
                    IHeight = RHeight
                    WBorder = K * 2.5 \ 4
                    ITop = RTop + (TR * (RHeight + Page)) + (RSpacer * (TR + 1))
                    IWidth = (CIndex * K) + (CSpacer * (CIndex + 1)) + ((K - WBorder) \ 2) + LocationX
                Else
                    IHeight = RHeight
                    WBorder = K
                    ITop = RTop + (TR * (RHeight + Page)) + (RSpacer * (TR + 1)) ' Set the top
                    IWidth = (CIndex * K) + (CSpacer * (CIndex + 1)) + LocationX
                End If
            Else
                IHeight = RHeight
                WBorder = K
                ITop = RTop + (TR * (RHeight + Page)) + (RSpacer * (TR + 1))
                IWidth = (CIndex * K) + (CSpacer * (CIndex + 1)) + LocationX
            End If
            If (NameType = "C") And (DBLen(DsExercises.Fields("CommonName").Value) > 1) Then
                Comment = DsExercises.Fields("CommonName").Value
            Else
                ' Field 0 is Exercise_Description by GetTabCriteria's column order.
                Comment = DsExercises.Fields(0).Value
            End If
            With TempImage
                .Height = IHeight
                .Width = WBorder
                .Top = ITop
                .Left = IWidth
                If FullBorder Then
                    ' With labels the name shows on the label, so the image's tooltip is cleared.
                    TTip.SetToolTip(TempImage, "")
                Else
                    TTip.SetToolTip(TempImage, Comment) 'The exercise name
                End If
                If Not IsDBNull(DsExercises.Fields("Picture").Value) Then
                    Try
                        ' LoadPic's result is not checked; a throw is swallowed so the remaining
                        ' slots still draw.
                        LoadPic(TempImage, PicPath & DsExercises.Fields("Picture").Value & ".cmp")
                    Catch   'Not all pictures are produced
                    End Try
                Else
                    ' A row without a picture shows an empty viewer of the square size.
                    .Image = Nothing
                End If
                .Visible = True
                .Refresh()
            End With 'End of adding RasterImageViewer Objects
            If FullBorder Then
                'Add Labels
                Try
                    TempLabel = LPic("A" & Index + (I * 100))
                Catch ex As Exception
                    TempLabel = AddLabels("A" & Index + (I * 100))
                End Try
                With TempLabel
                    .Height = Page
                    .Width = K + CSpacer - 4
                    ' Label sits under its row's image band: RTop + RHeight x (TR + 1) + RSpacer x
                    ' (TR + 1) + 15 x TR.
                    .Top = RTop + (RHeight * (TR + 1)) + (RSpacer * (TR + 1)) + (Page * TR)
                    .Left = ((CIndex * K) + (CSpacer * (CIndex + 1))) - ((CSpacer) / 2) + (2) + LocationX
                    .Visible = True
                    .TextAlign = Drawing.ContentAlignment.MiddleLeft
                    .Parent = TP
                    .Text = Comment
                    .Tag = "LPic"
                    .ForeColor = Color.Black
                    TTip.SetToolTip(TempLabel, Comment) 'Add the tooltip which used to be on the top of the picture
                    .BackColor = ColorTranslator.FromOle(&HC0C0C0)
                End With  'End of Add Labels
            End If
            DsExercises.MoveNext()
            Index = Index + 1
            ' Moves to the next grid row after each full row of C / R slots, e.g. when Index
            ' reaches 8 with 8 columns.
            If Index Mod (C / R) = 0 And Index > 0 Then TR = TR + 1
        Loop
        ' If exactly the remaining rows fit, the cursor is already at EOF and True is returned.
        If DsExercises.EOF Then PopulatePictures = True Else PopulatePictures = False
        ' Every new page starts with nothing selected.
        SelectPicture(Nothing) 'Select None
    End Function
    Private Sub PBNext_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        SelectPicture(Nothing) 'Deselect all
        ' Example: 24 slots and a start of 0 move the page to start at row 24.
        StartCounter += PicCount
        If PopulatePictures(StartCounter) Then
            ' The last page disables Next; Previous is enabled since this page cannot be the
            ' first.
            eventSender.Enabled = False
        End If
        PBPrev.Enabled = True
    End Sub
    Private Sub PBPrev_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        SelectPicture(Nothing) 'Deselect all
        StartCounter -= PicCount
        ' Clamped so a short earlier move cannot go below row 0.
        If StartCounter < 0 Then StartCounter = 0
        ' The result is ignored because rows follow a page reached by going back.
        PopulatePictures(StartCounter)
        If StartCounter = 0 Then eventSender.Enabled = False
        PBNext.Enabled = True
    End Sub
    Private Sub LB_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        ' Uses PicCursor instead of the system drag cursors; the grid viewers share this handler.
        e.UseDefaultCursors = False
        Cursor.Current = PicCursor
    End Sub
    Private Sub LB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        LBSearchSelect()
    End Sub
    Private Sub LB_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        MoveSearchRow(LB.SelectedIndex, -1)
    End Sub
    ''' <summary>
    ''' Key codes 13 and 32 are Enter and Space.
    ''' </summary>
    Private Sub LB_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Code As Short = e.KeyCode
        If (Code = 13 Or Code = 32) And sender.SelectedIndex > -1 Then
            MoveSearchRow(LB.SelectedIndex, -1)
        End If
    End Sub
    ''' <summary>
    ''' A left press starts a drag with the selected index as text, the form MoveSearchRow(String)
    ''' accepts. The click count then selects or adds.
    ''' </summary>
    Private Sub LB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)    'Begin drag event
        If e.Button = Windows.Forms.MouseButtons.Left Then
            sender.DoDragDrop(CStr(sender.SelectedIndex), DragDropEffects.Copy) 'Begin the drag and drop for the image
        End If
        If e.Clicks = 1 Then
            LBSearchSelect()
        ElseIf e.Clicks = 2 Then
            MoveSearchRow(LB.SelectedIndex, -1)
        End If
    End Sub
    ''' <summary>
    ''' Only a left-button double-click adds the list's selected row to the end of the selection.
    ''' </summary>
    Private Sub IM_DoubleClick(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        Call MoveSearchRow(LB.SelectedIndex)
    End Sub
    Private Sub PBClear_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Call Clear()
    End Sub
    ''' <summary>
    ''' When the tab has linked criteria in TabExerciseCriteria, limits results to those exercises
    ''' and adds the search groups' criteria. Otherwise it returns only the search groups' criteria.
    ''' </summary>
    Public Function GetCriteria() As String
        Dim RT As New CADORecordset
        Dim SQL As String
        SQL = "Select Exercise_Counter, Exercise_Code from ExerciseCriteriaLink where "
        SQL = SQL & "ExerciseCriteriaId in (Select ExerciseCriteriaId from TabExerciseCriteria "
        SQL = SQL & "where TabId = -17 )"
        RT.Open(SQL, DB, "", False)
        If RT.EOF Then ' This is the case where there are no custom links
            GetCriteria = CSearchGroups.GetSearchCriteria
        Else
            ' Each exercise is matched on code followed by counter, e.g. code "B" with counter 12
            ' gives 'B12'.
            SQL = " Exercise.Exercise_Code + cstr(Exercise.Exercise_Counter) in ("
            Do Until RT.EOF
                SQL = SQL & "'" & Trim(RT.Fields("Exercise_Code").Value)
                SQL = SQL & RT.Fields("Exercise_Counter").Value & "', "
                RT.MoveNext()
            Loop
            ' Removes the trailing ", " left by the loop before closing the list.
            SQL = SQL.Substring(0, Len(SQL) - 2) & ") and "
            SQL = SQL & CSearchGroups.GetSearchCriteria
            GetCriteria = SQL
        End If
        RT.Close()
    End Function
    ''' <summary>
    ''' Builds the full query: favorites joined to exercises and their first picture row
    ''' (Picture_Seq 0), excluding code 'P', filtered by user or practitioner, criteria, modules and
    ''' office, sorted by description.
    ''' </summary>
    Private Function GetTabCriteria() As String
        Dim SQL As String
        Dim Temp As String
        ' Column order matters: other methods read field 0 as the description and Search reads
        ' Module0 to Module11 for demo tags.
        SQL = "SELECT distinct Exercise_Description, CommonName, Exercise.Exercise_Counter, "
        SQL = SQL & "Exercise.Exercise_Code, Picture, Alignment, Module0, Module1, "
        SQL = SQL & "Module2, Module3, Module4, Module5, Module6, Module7, Module8,"
        SQL = SQL & "Module9, Module10, Module11 FROM Favorites, Exercise "
        SQL = SQL & ", Picture WHERE Exercise.Exercise_Code = Picture.Exercise_Code AND "
        SQL = SQL & "Exercise.Exercise_Counter = Picture.Exercise_Counter AND "
        SQL = SQL & "Exercise.Exercise_Code <> 'P' and Picture_Seq = 0"
        SQL = SQL & " and Exercise.Exercise_Counter = Favorites.Exercise_Counter and "
        SQL = SQL & " Exercise.Exercise_Code = Favorites.Exercise_Code "
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            'filter by user for these practitioners
            SQL = SQL & " and UserId = '" & Replace(System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString, "'", "''") & "' "
        Else
            ' A practitioner filter is added only when the selected code is above -1, so "All
            ' Users" applies none.
            If CM.SelectedItem.Code.ToString > -1 Then SQL = SQL & " and Practitioner_Code = " & CM.SelectedItem.Code.ToString & " "
        End If
        Temp = GetCriteria() 'Filter all criteria and sort by name
        ' Criteria are added only when non-blank, so no dangling "and" is left.
        If Len(Trim(Temp)) > 0 Then SQL = SQL & " and " & Temp & " "
        SQL = SQL & ModuleSearchCriteria()
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            ' With either flag set, only rows for the "MASTER" office or the office in the
            ' registry are kept.
            SQL = SQL & " and (Office_Code = 'MASTER' or Office_Code = '"
            SQL = SQL & Replace(GetReg("Office", "MASTER"), "'", "''") & "') "
        End If
        ' Sorting by description puts starred bookmarks together, since "*" is part of the text.
        SQL = SQL & " order by Exercise.Exercise_Description"
        GetTabCriteria = SQL
    End Function
    ''' <summary>
    ''' Runs the query and fills the list or the first grid page, depending on which mode is
    ''' visible.
    ''' </summary>
    Private Sub Search()
        'Searches the database for exercises
        Dim Nm As String
        Dim Controls As RasterImageViewer
        Dim ControlsLB As Label

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        LB.Items.Clear() 'Gets rid of any populated values in the search results
        PicturesClear() 'Gets rid of any populated pictures in the search results
        Dim Temp As String = GetTabCriteria()

        ' The recordset is reopened with each search, so earlier row positions are invalid after
        ' this.
        If DsExercises Is Nothing Then DsExercises = New CADORecordset
        DsExercises.Open(Temp, DB, "", False)
        ' With no rows, resets results as Clear does but keeps the criteria and also blanks the
        ' label L.
        If DsExercises.EOF Then
            Beep()
            MsgBox("No exercises with this search criteria found.", , Security.Title)
            IM.Visible = False
            If LB.Visible Then PHolder.Visible = True
            L.Text = ""
            LB.Items.Clear()
            PBNext.Enabled = False
            PBPrev.Enabled = False
            PicCount = 0
            For Each Controls In ImPic
                Controls.Visible = False
            Next
            For Each ControlsLB In LPic
                ControlsLB.Visible = False
            Next
        Else
            If LB.Visible Then
                Do Until DsExercises.EOF
                    If (NameType = "C") And (DBLen(DsExercises.Fields("CommonName").Value) > 1) Then
                        Nm = DsExercises.Fields("CommonName").Value
                    Else
                        Nm = DsExercises.Fields(0).Value
                    End If
                    ' In demo mode for program "E", a tag for the first set module flag is added
                    ' to the name, e.g. Module0 and Module4 both set give " (Base Mod)".
                    If Security.Program = "E" Then
                        If Security.Demo Then
                            If DsExercises.Fields("Module0").Value Or DsExercises.Fields("Module1").Value Then
                                Nm = Nm & " (Base Mod)"
                            ElseIf DsExercises.Fields("Module2").Value Then
                                Nm = Nm & " (Elastic-Upper)"
                            ElseIf DsExercises.Fields("Module3").Value Then
                                Nm = Nm & " (Elastic-Lower)"
                            ElseIf DsExercises.Fields("Module4").Value Then
                                Nm = Nm & " (Ball)"
                            ElseIf DsExercises.Fields("Module5").Value Then
                                Nm = Nm & " (AROM-Upper)"
                            ElseIf DsExercises.Fields("Module6").Value Then
                                Nm = Nm & " (AROM-Lower)"
                            ElseIf DsExercises.Fields("Module7").Value Then
                                Nm = Nm & " (Stretch)"
                            ElseIf DsExercises.Fields("Module8").Value Then
                                Nm = Nm & " (Yoga)"
                            ElseIf DsExercises.Fields("Module9").Value Then
                                Nm = Nm & " (Stabilization)"
                            ElseIf DsExercises.Fields("Module10").Value Then
                                Nm = Nm & " (Pilates)"
                            ElseIf DsExercises.Fields("Module11").Value Then
                                Nm = Nm & " (Aquatics)"
                            End If
                        End If
                    End If
                    LB.Items.Add(Nm)
                    DsExercises.MoveNext()
                Loop
                ' Selecting the first item fires SelectedIndexChanged, which shows its picture.
                If LB.Visible And LB.Items.Count > 0 Then
                    LB.SelectedIndex = 0
                Else
                    IM.Visible = False
                    PHolder.Visible = True
                    L.Text = ""
                End If
            Else
                ' A new grid search always starts from the first page.
                StartCounter = 0
                If PopulatePictures(0) Then  'Sets the pictures on the tab
                    PBNext.Enabled = False
                Else
                    PBNext.Enabled = True
                End If
                PBPrev.Enabled = False
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        End If
    End Sub
    Private Sub PBSearch_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Call Search()
    End Sub
    ''' <summary>
    ''' Deletes the selected exercise from this user's or practitioner's favorites and searches
    ''' again.
    ''' </summary>
    Private Sub PBRemove_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        'Remove this from the database
        Dim T, T2 As Short
        Dim SQL As String
        ' -1 means no selection was found.
        T2 = -1 'flag for null value, not counter value
        'check if list box is visible and gets index if it is
        If LB.Visible Then 'get the selected exercise
            T2 = LB.SelectedIndex
        Else
            'Get the counter
            T = 1
            ' Grid mode scans the ImPic positions for the selected viewer; position T holds slot
            ' T-1. Example: start 24 and position 3 give row 26. The scan stops at ImPic.Count.
            Do Until T = PicCount + 1
                If ImPic(T).BorderStyle = 0 And ImPic(T).Visible Then
                    T2 = T + StartCounter - 1
                    Exit Do
                End If
                If T = ImPic.Count Then Exit Do
                T = T + 1
            Loop
        End If
        If T2 = -1 Then
            Beep()
            MsgBox("An exercise must be selected before it can be removed.", , Security.Title)
        Else
            'Select the record
            DsExercises.MoveFirst()
            T = 0
            Do Until T = T2
                DsExercises.MoveNext()
                T = T + 1
            Loop
            ' With either registry flag set, favorites are keyed by Practitioner_Code 0 plus the
            ' Windows account name.
            If (GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") Then
                SQL = "Delete from Favorites where Practitioner_Code = 0 "
                SQL += " and Exercise_Counter = " & DsExercises.Fields("Exercise_Counter").value.ToString
                SQL += " and Exercise_Code = '" & DsExercises.Fields("Exercise_Code").value.ToString & "' "
                SQL += " and UserId = '" & Replace(System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString, "'", "''") & "'"
            Else
                ' Otherwise the row is keyed by the combo's practitioner code and the exercise's
                ' counter and code.
                SQL = "Delete from Favorites where Practitioner_Code = " & CM.SelectedItem.code.ToString
                SQL += " and Exercise_Counter = " & DsExercises.Fields("Exercise_Counter").value.ToString
                SQL += " and Exercise_Code = '" & DsExercises.Fields("Exercise_Code").value.ToString & "'"
            End If
            DC.Execute(SQL)
            Call Search()
        End If
    End Sub
    ''' <summary>
    ''' Opens the selected exercise in FmView and searches again if it was deleted there.
    ''' </summary>
    Private Sub PBView_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        ' The active index is the number selected but we need the actual location
        Dim T, T2 As Short
        Dim FmV As FmView

        T2 = -1
        ' Errors jump to L0, where some are skipped and others end the program.
        On Error GoTo L0
        If LB.Visible Then
            T2 = LB.SelectedIndex
        Else
            ' Same scan as PBRemove_Click, bounded by both PicCount and ImPic.Count.
            For T = 1 To PicCount
                If T > ImPic.Count Then Exit For
                If ImPic(T).BorderStyle = 0 And ImPic(T).Visible Then
                    T2 = T + StartCounter - 1
                    Exit For
                End If
            Next T
        End If
        If T2 = -1 Then
            Beep()
            MsgBox("An exercise must be selected before it can be viewed.", , Security.Title)
            Exit Sub
        End If
        DsExercises.MoveFirst()
        T = 0
        Do Until T = T2
            DsExercises.MoveNext()
            T = T + 1
        Loop
        FmV = New FmView
        ' The third argument is True when common names are in use.
        FmV.Exercise = New CExercise(DsExercises.Fields("Exercise_Counter").Value, DsExercises.Fields("Exercise_Code").Value, IIf(NameType = "C", True, False))
        FmV.Exercise.GetFromDB(True) 'get desc from db
        FmV.ForceSaveFlag = True
        FmV.ShowDialog()
        ' A deleted exercise may sit in the host's selection, so that selection and its exercise
        ' list are cleared before the search.
        If FmV.DeleteFlag Then
            BForm.ClearSelect()
            BForm.Exercises.Clear() 'Invalidates the current selection
            Search()
        End If
        Exit Sub
L0:
        ' Error 340 is skipped and the next statement runs.
        If Err.Number = 340 Then Resume Next
        ' Error 3167 shows a message and reloads the list.
        If Err.Number = 3167 Then
            MsgBox("Selected row has been deleted by user.  Updating list.", , Security.Title)
            Search()
            Exit Sub
        End If
        ' Errors 3001 to 3499 show a message, and End stops the whole program; any other error is
        ' skipped.
        If Err.Number > 3000 And Err.Number < 3500 Then
            MsgBox("Error in FmSearch.PBView Click. Error - " & Str(Err.Number) & ": " & ErrorToString(), , Security.Title)
            End
        Else
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Lays the page out again for a new size: buttons right-aligned in a row, the list filling the
    ''' left side, and the preview square centred in the column right of the list. Then the current
    ''' view is reapplied.
    ''' </summary>
    Public Sub Resize(ByVal R As Rectangle) Implements ITab.Resize
        Dim H, WID As Long
        ' The controls exist only after InitTab.
        If Not _initialized Then Exit Sub
        TP.Size = R.Size
        CSearchGroups.Center(R.Width)

        ' Right to left from the edge, e.g. width 1000 puts Clear at 936, Remove at 872, View at
        ' 808 and Search at 744, 64 pixels apart.
        PBClear.Top = CSearchGroups.Height + 24
        PBClear.Left = TP.Width - PBClear.Width - 1

        PBRemove.Top = PBClear.Top
        PBRemove.Left = PBClear.Left - PBRemove.Width - 1

        PBView.Top = PBClear.Top
        PBView.Left = PBRemove.Left - PBView.Width - 1

        PBSearch.Top = PBClear.Top
        PBSearch.Left = PBView.Left - PBSearch.Width - 1
        L.Top = CSearchGroups.Height + 4
        L.Left = PBSearch.Left
        CM.Top = L.Top - 2
        CM.Left = L.Left + L.Width + 1
        LB.Top = CM.Top
        LB.Left = 1
        ' The list ends 2 pixels left of the Search button, 742 pixels wide in that example.
        LB.Width = PBSearch.Left - 2
        LB.Height = TP.Height - LB.Top - 5

        PBNext.Top = PBClear.Top + PBClear.Height + 1
        PBNext.Left = TP.Width - PBNext.Width - 1
        PBPrev.Top = PBNext.Top
        PBPrev.Left = PBNext.Left - PBPrev.Width - 1
        WID = TP.Width - PBSearch.Left - 5
        H = TP.Height - (PBNext.Top + PBNext.Height)
        ' The preview is a square of the smaller free side, e.g. 251 wide beside the buttons, but
        ' a shorter free height wins.
        If WID > H Then ' Draw a square if picture available
            WID = H
        Else
            H = WID
        End If
        IM.Top = PBNext.Top + PBNext.Height + ((TP.Height - (PBNext.Top + PBNext.Height) - H) \ 2)
        ' Centres the square in the space right of the list.
        IM.Left = ((TP.Width - LB.Width - WID) / 2) + LB.Width + LB.Left
        IM.Width = WID
        IM.Height = H
        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        ' Keeps the placeholder above the viewer it shares bounds with.
        PHolder.BringToFront()
        ' Reapplies which controls show for SearchType, since visibility can differ from the
        ' layout set above.
        ChangeSearchType(False, False) 'Next line sets the look on the tab
        ' Redraws the preview for the selected row, or the current grid page at the new size if
        ' one is showing.
        If LB.SelectedIndex > -1 And LB.Visible Then
            LBSearchSelect()
        ElseIf Not LB.Visible And PicCount > 0 Then
            PopulatePictures(StartCounter)
        End If
    End Sub
    ''' <summary>
    ''' Clears the search criteria and all results, and sets UndoFlag so the host can offer Undo.
    ''' DsExercises keeps its rows.
    ''' </summary>
    Public Sub Clear() Implements ITab.Clear
        Dim Controls As RasterImageViewer
        Dim ControlsLB As Label
        'Clear the selection criteria
        CSearchGroups.ClearCriteria()
        IM.Visible = False
        If LB.Visible Then PHolder.Visible = True
        LB.Items.Clear()
        PBNext.Enabled = False
        PBPrev.Enabled = False
        PicCount = 0
        For Each Controls In ImPic
            Controls.Visible = False
        Next
        For Each ControlsLB In LPic
            ControlsLB.Visible = False
        Next
        'Add Undo Logic
        UndoFlag = True
        ' The menu is refreshed only when this page is selected in whichever main tab control is
        ' visible.
        If FBase.TBMain.Visible Then
            If FBase.TBMain.SelectedTab.Name = TP.Name Then
                RefreshMenu()
            End If
        Else
            If FBase.TBMain2.SelectedTab.Name = TP.Name Then
                RefreshMenu()
            End If
        End If
    End Sub
    ''' <summary>
    ''' CSearchGroups.Undo restores the cleared criteria, then the search runs with them again.
    ''' </summary>
    Public Sub Undo() Implements ITab.Undo
        CSearchGroups.Undo()
        Search()
        UndoFlag = False
        'Now add menu item logic
        Call RefreshMenu()  'Refresh the menu
    End Sub
    Public Sub LBFocus() Implements ITab.LBFocus
        LB.Focus()
    End Sub
    ''' <summary>
    ''' Reads the display and naming choice from the host menus, saves it for this tab, and applies
    ''' it only if it changed.
    ''' </summary>
    Public Sub MenuChange() Implements ITab.MenuChange
        Dim SameFlag As Boolean = True
        Dim SQL As String
        ' Outside FmBase there are no menus to read, so the tab resets to list mode with
        ' anatomical names.
        If Not ParentFBase Then  'Need to reset to List B/w
            SearchType = "L"
            NameType = "A"
            Call ChangeSearchType(False, False)
        Else 'Need to determine reset to last Search type
            If FBase.ABSearchList0.Checked Then
                If SearchType <> "L" Then SameFlag = False
                SearchType = "L"
            ElseIf FBase.ABSearchList1.Checked Then
                If SearchType <> "N" Then SameFlag = False
                SearchType = "N"
            Else
                If SearchType <> "P" Then SameFlag = False
                SearchType = "P"
            End If
            'Now deals with names search
            If FBase._ABSearchName_0.Checked Then
                If NameType <> "A" Then SameFlag = False
                NameType = "A"
            Else
                If NameType <> "C" Then SameFlag = False
                NameType = "C"
            End If
            ' Saved in the columns matching this tab control, as New reads them.
            If TB.Name = "TBMain2" Then
                SQL = "Update Tabs Set DefaultSearchType2 = '" & SearchType & "', DefaultNameType2 = '"
                SQL = SQL & NameType & "' where TabId = -17"
            Else
                SQL = "Update Tabs Set DefaultSearchType = '" & SearchType & "', DefaultNameType = '"
                SQL = SQL & NameType & "' where TabId = -17"
            End If
            DC.Execute(SQL)
            ' The save runs even when nothing changed; the layout is left alone in that case.
            If SameFlag Then Exit Sub
            ' With criteria but no results, only the look changes; with results, the search runs
            ' again in the new mode; without criteria, everything is cleared.
            If CSearchGroups.HasOneFlag And (LB.Items.Count = 0 And LB.Visible) Then
                Call ChangeSearchType(False, False)  'label search begin
            ElseIf CSearchGroups.HasOneFlag And (PicCount = 0 And Not LB.Visible) Then
                Call ChangeSearchType(False, False)
            ElseIf CSearchGroups.HasOneFlag Then
                Call ChangeSearchType(False, True)  'New search has been requested by pics
            Else
                Call ChangeSearchType(True, False)  'clear everything out
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the list, preview and placeholder for "L", or the grid paging buttons for any other
    ''' type, then clears or searches if asked. ClearFlag wins over SearchFlag.
    ''' </summary>
    Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType 'Changes the search type
        If SearchType = "L" Then
            LB.Visible = True
            IM.Visible = True
            PHolder.Visible = True
            PBNext.Visible = False
            PBPrev.Visible = False
            L.Left = PBSearch.Left
        Else
            LB.Visible = False
            IM.Visible = False
            PHolder.Visible = False
            PBNext.Visible = True
            PBPrev.Visible = True
            ' In grid mode the label moves just right of the Next button.
            L.Left = PBNext.Left + PBNext.Width + 1
        End If
        If ClearFlag Then
            Call Clear()
        ElseIf SearchFlag Then
            Call Search()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors SearchType and NameType into three parallel sets of host controls: menu items, check
    ''' boxes and toolbar buttons 10 to 12 and 14 to 15. Runs only for FmBase.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        If Not ParentFBase Then Exit Sub
        FBase.CBList.Enabled = True
        FBase.CBPicNames.Enabled = True
        FBase.CBPics.Enabled = True
        FBase.TBarMain.Buttons.Item(10).Enabled = True
        FBase.TBarMain.Buttons.Item(11).Enabled = True
        FBase.TBarMain.Buttons.Item(12).Enabled = True
        FBase.ABSearchList0.Enabled = True
        FBase.ABSearchList1.Enabled = True
        FBase.ABSearchList2.Enabled = True
        ' Undo is offered only after a Clear on this tab.
        FBase.ABUndo.Enabled = UndoFlag
        If SearchType = "L" Then
            FBase.ABSearchList0.Checked = True
            FBase.ABSearchList1.Checked = False
            FBase.ABSearchList2.Checked = False
            FBase.CBList.Checked = True
            FBase.CBPicNames.Checked = False
            FBase.CBPics.Checked = False
            FBase.TBarMain.Buttons.Item(10).Pushed = True
            FBase.TBarMain.Buttons.Item(11).Pushed = False
            FBase.TBarMain.Buttons.Item(12).Pushed = False
        ElseIf SearchType = "N" Then
            FBase.ABSearchList0.Checked = False
            FBase.ABSearchList1.Checked = True
            FBase.ABSearchList2.Checked = False
            FBase.CBList.Checked = False
            FBase.CBPicNames.Checked = True
            FBase.CBPics.Checked = False
            FBase.TBarMain.Buttons.Item(10).Pushed = False
            FBase.TBarMain.Buttons.Item(11).Pushed = True
            FBase.TBarMain.Buttons.Item(12).Pushed = False
        Else
            FBase.ABSearchList0.Checked = False
            FBase.ABSearchList1.Checked = False
            FBase.ABSearchList2.Checked = True
            FBase.CBList.Checked = False
            FBase.CBPicNames.Checked = False
            FBase.CBPics.Checked = True
            FBase.TBarMain.Buttons.Item(10).Pushed = False
            FBase.TBarMain.Buttons.Item(11).Pushed = False
            FBase.TBarMain.Buttons.Item(12).Pushed = True
        End If
        FBase._ABSearchName_0.Enabled = True
        FBase._ABSearchName_1.Enabled = True
        FBase.CBAnatomical.Enabled = True
        FBase.CBCommon.Enabled = True
        FBase.TBarMain.Buttons.Item(14).Enabled = True
        FBase.TBarMain.Buttons.Item(15).Enabled = True
        If NameType = "A" Then
            FBase._ABSearchName_0.Checked = True
            FBase._ABSearchName_1.Checked = False
            FBase.CBAnatomical.Checked = True
            FBase.CBCommon.Checked = False
            FBase.TBarMain.Buttons.Item(14).Pushed = True
            FBase.TBarMain.Buttons.Item(15).Pushed = False
        Else
            FBase._ABSearchName_0.Checked = False
            FBase._ABSearchName_1.Checked = True
            FBase.CBAnatomical.Checked = False
            FBase.CBCommon.Checked = True
            FBase.TBarMain.Buttons.Item(14).Pushed = False
            FBase.TBarMain.Buttons.Item(15).Pushed = True
        End If
    End Sub
    ''' <summary>
    ''' Replaces the exercise list that MoveSearchRow adds to.
    ''' </summary>
    Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
        Exercises = Exers
    End Sub
    ''' <summary>
    ''' The host uses this as the form's accept button, so Enter runs a search.
    ''' </summary>
    Public Function GetAcceptButton() As Button Implements ITab.GetAcceptButton 'Returns the default search button
        Return PBSearch
    End Function
    Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow
        ' Non-numeric input loses its first character, so "A5" gives 5. Other text, e.g.
        ' dropped from another program, is ignored.
        If IsNumeric(S) Then
            ' A numeric string goes straight to the integer overload.
            Call MoveSearchRow(CInt(S), Location)
        ElseIf IsNumeric(Mid(S, 2)) Then
            Call MoveSearchRow(CInt(S.Substring(1, Len(S) - 1)), Location)
        End If
    End Sub
    ''' <summary>
    ''' Adds the row at Index to the host's exercises and its selection list, appending when
    ''' Location is -1 or inserting at Location otherwise, keeping the two lists in the same order.
    ''' </summary>
    Public Sub MoveSearchRow(ByVal Index As Integer, Optional ByVal Location As Short = -1)
        Dim I As Short = 0
        On Error GoTo L0
        ' -1 is what a list without a selection gives, so nothing is added.
        If Index = -1 Then  'nothing selected
            Exit Sub
        End If
        If DsExercises Is Nothing Then Exit Sub
        DsExercises.MoveFirst()
        Do Until I = Index
            DsExercises.MoveNext()
            I = I + 1
        Loop
        Dim CE As CExercise
        If Location = -1 Then
            CE = Exercises.AddExercise(DsExercises.Fields("Exercise_Counter").Value, DsExercises.Fields("Exercise_Code").Value, IIf(NameType = "C", True, False), -1)
        Else
            CE = Exercises.InsertExercise(DsExercises.Fields("Exercise_Counter").Value, DsExercises.Fields("Exercise_Code").Value, Location, IIf(NameType = "C", True, False), -1)
        End If
        ' Stores the picture file name with ".cmp" and zeroes sets and repetitions for the new
        ' entry.
        CE.Picture = DsExercises.Fields("Picture").Value & ".cmp"
        CE.Alignment = DsExercises.Fields("Alignment").Value
        CE.Exercise_Description = "" 'handled directly by CE.RenderExercise
        CE.Sets = 0
        CE.Repetitions = 0
        ' The common name is used only when it is longer than one character; only the description
        ' branch moves the host selection to the new item.
        If NameType = "C" And DBLen(DsExercises.Fields("CommonName").Value) > 1 Then
            If Location = -1 Then
                BForm.LBSelect.Items.Add(DsExercises.Fields("CommonName").Value)
            Else
                BForm.LBSelect.Items.Insert(Location, DsExercises.Fields("CommonName").Value)
            End If
        Else
            If Location = -1 Then
                BForm.LBSelect.Items.Add(DsExercises.Fields(0).Value)
                BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
            Else
                BForm.LBSelect.Items.Insert(Location, DsExercises.Fields(0).Value)
                BForm.LBSelect.SelectedIndex = Location
            End If
        End If
        ' CheckOrder is passed the host list so the exercise order can be checked against it after
        ' the change.
        Exercises.CheckOrder(BForm.lBSelect)
        If ParentFBase Then
            ' On FmBase, the picture selection page is rebuilt at once so the new item shows
            ' there.
            FBase.CPicSelect.BuildPage(-1) 'Add the latest item immediately to the picture select tabimages
        End If
        LB.Focus()
        Exit Sub
L0:
        ' Error 3167 shows a message and adds nothing, without reloading.
        If Err.Number = 3167 Then
            MsgBox("Selected row has been deleted by user.  Updating list.", , Security.Title)
            Exit Sub
        End If
        ' Errors 3001 to 3499 show a message and stop the program with End; other errors skip to
        ' the next statement.
        If Err.Number > 3000 And Err.Number < 3500 Then
            MsgBox("Error in MoveSearchRow. Error - " & Str(Err.Number) & ": " & ErrorToString(), , Security.Title)
            End
        Else
            Resume Next
        End If
    End Sub
End Class
