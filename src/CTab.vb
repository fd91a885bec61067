' Runs one exercise search tab: it builds its controls at runtime on a custom tab page, turns the
' tab's linked exercises, the criteria groups, module ownership and office settings into one SQL
' query, and shows the rows either as a list with a single preview picture or as pages of
' thumbnails. The result is kept in DsExercises. Each row action (preview, view, bookmark,
' favorite, moving a row to the owner's print list) rewinds it with MoveFirst and steps forward to
' a row index taken from the list selection or from StartCounter plus a thumbnail slot number. New
' creates and names the page, reads tab defaults from DsTabs, and runs InitTab only when its
' Initialize argument is True; until InitTab has run, ChangeSearchType and Resize return at once.
' Row actions need a Search first, because DsExercises stays Nothing until then.
Option Strict Off
Option Explicit On

Imports Leadtools.WinForms
Imports Leadtools

''' <summary>
''' Implements ITab, so the owner form drives every tab through the same members (menu sync, clear,
''' undo, resize, row moves) without knowing how each page lays out its controls.
''' </summary>
Public Class CTab
    Implements ITab

    ''' <summary>
    ''' The page itself, created in New and added to TB before InitTab; all layout below is computed
    ''' from its Width and Height.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    Private TB As CTabControlCustom
    ''' <summary>
    ''' Created first in InitTab, because AddLB, AddButtons and AddPic all place themselves under
    ''' the height it reports through GetHeight.
    ''' </summary>
    Private CSearchGroups As CSearchGroups
    Private IM As RasterImageViewer
    Private LB As ListBox
    Private PHolder As GroupBox
    Private L As Label
    ''' <summary>
    ''' Top of the button row, set once in AddButtons and read by AddPic, AddLabel, GetPicture and
    ''' the wide branch of Resize.
    ''' </summary>
    Private BTop As Integer
    ''' <summary>
    ''' Holds the last search result and is reopened by each Search. Row positions in it match list
    ''' indexes and thumbnail row numbers one to one.
    ''' </summary>
    Private DsExercises As CADORecordset
    ''' <summary>
    ''' "L" shows the list with one preview, "N" shows thumbnails with name labels, and any other
    ''' value (New and MenuChange store "P") shows thumbnails without labels.
    ''' </summary>
    Private SearchType As String
    ''' <summary>
    ''' "A" orders and names rows by Exercise_Description, "C" by CommonName. A CommonName is shown
    ''' only when PIC.DBLen reports more than 1 for it, so short or null names fall back to the
    ''' description.
    ''' </summary>
    Private NameType As String
    Private PBNext As System.Windows.Forms.Button
    Private PBPrev As System.Windows.Forms.Button
    Private PBSearch As System.Windows.Forms.Button
    Private PBView As System.Windows.Forms.Button
    Private PBClear As System.Windows.Forms.Button
    ''' <summary>
    ''' Thumbnail viewers and their name labels, each keyed by its control name ("A0", "A1", ...),
    ''' so PopulatePictures can fetch a slot by key or create it when the key is missing.
    ''' </summary>
    Private ImPic As New Collection
    Private LPic As New Collection
    ''' <summary>
    ''' Zero-based row of the first thumbnail on the current page, moved by PicCount on Next and
    ''' Prev.
    ''' </summary>
    Private StartCounter As Short = 0
    Private TTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Number of thumbnail slots on one page, set by PopulatePictures and reset to 0 by Clear and
    ''' by an empty search.
    ''' </summary>
    Private PicCount As Short
    Private Exercises As CExercises

    ''' <summary>
    ''' One menu shared by the list, the preview viewer and every thumbnail; handlers find out which
    ''' control opened it through SourceControl.
    ''' </summary>
    Private Menu As ContextMenu
    Private ABBookmark As MenuItem
    Private ABView As MenuItem
    Private ABFavorite As MenuItem
    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            ' "TP" plus the tab name from DsTabs, or "TPBodyArea" for the tab built with id -1;
            ' Clear compares it with the selected tab's name.
            TPName = TP.Name
        End Get
    End Property

    ''' <summary>
    ''' True only when the tab control sits directly on the form named "FmBase"; it gates the FBase
    ''' menu and toolbar syncing and the picture page rebuild after a row move.
    ''' </summary>
    Private ParentFBase As Boolean
    ''' <summary>
    ''' Typed as Object so members such as LBSelect, ClearSelect and Exercises are bound late, which
    ''' Option Strict Off allows.
    ''' </summary>
    Private BForm As Object
    ''' <summary>
    ''' Set in New when the tab's ModuleCode lists no owned module; viewing and moving rows then
    ''' show DemoMessage instead.
    ''' </summary>
    Private Demo As Boolean = False
    ''' <summary>
    ''' -1 means no restriction; otherwise these hold module numbers from the tab's ModuleCode,
    ''' which ModuleSearchCriteria turns into SQL.
    ''' </summary>
    Private Module0 As Short = -1
    Private Module1 As Short = -1
    Private Module2 As Short = -1
    Private TabId As Short
    ''' <summary>
    ''' Set by Clear and reset by Undo; RefreshMenu copies it to the owner's Undo menu item.
    ''' </summary>
    Private UndoFlag As Boolean = False
    Private _initialized As Boolean = False

    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Return _initialized
        End Get
    End Property
    ''' <summary>
    ''' Needs LB (AddLB runs before it in InitTab) and an open DsPractitioner. Practitioner items
    ''' are added in DsPractitioner order after "All Users", and ABUser_Click relies on that order
    ''' to map a menu index back to a practitioner row.
    ''' </summary>
    Private Sub AddMenu()

        Menu = New ContextMenu()
        AddHandler Menu.Popup, AddressOf MMSelect_Popup
        ABBookmark = New MenuItem("Bookmark")
        AddHandler ABBookmark.Click, AddressOf ABBookmark_Click
        Menu.MenuItems.Add(ABBookmark)

        'Logic to add the favorites menu
        If GetReg("Kindred", "False") = "True" Then
            ' In both office modes the favorite is a single item whose click stores the current
            ' Windows account, handled by ABFavorite_Click.
            ABFavorite = New MenuItem("Add to Favorites", New System.EventHandler(AddressOf ABFavorite_Click))
            Menu.MenuItems.Add(ABFavorite)
        ElseIf GetReg("Physio", "False") = "True" Then
            ABFavorite = New MenuItem("Add to Favorites", New System.EventHandler(AddressOf ABFavorite_Click))
            Menu.MenuItems.Add(ABFavorite)
        Else
            'no fav at office level, go for user

            ABFavorite = New MenuItem("Add to Favorites")
            ' Here the item has no click handler of its own and only opens a submenu: "All Users"
            ' is index 0 and practitioners follow from index 1.
            Menu.MenuItems.Add(ABFavorite)
            ABFavorite.MenuItems.Add("All Users", New System.EventHandler(AddressOf ABUser_Click))
            'Add all practitioners to the menu

            DsPractitioner.MoveFirst()
            ' One submenu item per practitioner record, all sharing ABUser_Click.
            Do While Not DsPractitioner.EOF


                ABFavorite.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, New System.EventHandler(AddressOf ABUser_Click))


                DsPractitioner.MoveNext()
            Loop

        End If


        ABView = New MenuItem("View/Edit")
        AddHandler ABView.Click, AddressOf ABViewEdit_Click
        Menu.MenuItems.Add(ABView)
        ' Only the list gets the menu here; AddPic and AddPictures hand the same Menu to the
        ' preview and thumbnails, so they must run after this method or they would receive
        ' Nothing.
        LB.ContextMenu = Menu
    End Sub
    ''' <summary>
    ''' Runs each time the menu opens. The text is reset to "Bookmark" first and switched to "Remove
    ''' Bookmark" only for a row whose text starts with "*", the marker ABBookmark_Click writes;
    ''' ABBookmark_Click then uses the menu text to decide which way to toggle.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
        ABBookmark.Text = "Bookmark"
        'If there are no found exercises don't give the option to view the exercise
        If LB.Visible Then
            ' With nothing selected all three actions are disabled and the text stays "Bookmark".
            If LB.SelectedIndex = -1 Then
                ABView.Enabled = False
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
                Exit Sub
            Else
                ABView.Enabled = True
                ABBookmark.Enabled = True
                ABFavorite.Enabled = True
                'Check to see if the exercise is already bookmarked
                Dim S As String = LB.Items(LB.SelectedIndex)
                If S.Substring(0, 1) = "*" Then
                    ABBookmark.Text = "Remove Bookmark"
                End If
            End If

        Else
            ' Thumbnail controls are named "A0" upward. The characters after the "A" give the slot,
            ' e.g. "A12" gives 12 and "A5" gives 5. Row = StartCounter + slot, e.g. 18 + 5 = 23.
            Dim S As String = sender.SourceControl.Name()
            S = S.Substring(1)
            ' When the characters after the first are not numeric, only the last character is used
            ' as the slot.
            If Not IsNumber(S) Then S = S.Substring(Len(S) - 1, 1)
            Dim Index As Integer = StartCounter + CInt(S)
            ' The recordset has no direct seek here, so it is rewound and stepped once per row;
            ' the same walk appears in every row action in this class.
            DsExercises.MoveFirst()
            Dim I As Integer = 0
            Do Until I = Index
                DsExercises.MoveNext()
                I = I + 1
            Loop


            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True
            'Show bookmark text according to whether it is already bookmarked or not
            S = DsExercises.Fields("Exercise_Description").Value
            If S.Substring(0, 1) = "*" Then
                ABBookmark.Text = "Remove Bookmark"
            End If

        End If
    End Sub

    Private Sub ABFavorite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MenuItem As MenuItem = sender
        Dim RowId As Long
        If LB.Visible Then
            RowId = LB.SelectedIndex
        Else
            ' GetContextMenu returns the menu owning this item and SourceControl the control that
            ' opened it; the slot is read from its name as in MMSelect_Popup.
            Dim S As String = MenuItem.GetContextMenu().SourceControl.Name()
            S = S.Substring(1)
            If Not IsNumber(S) Then S = S.Substring(Len(S) - 1, 1)
            RowId = StartCounter + CInt(S)
        End If

        DsExercises.MoveFirst()
        Dim I As Long = 0
        Do Until I = RowId
            DsExercises.MoveNext()
            I = I + 1
        Loop


        Dim strInsert As String
        strInsert = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code, UserId) "
        strInsert = strInsert & "Values (0, "
        ' Exercise_Counter goes in unquoted as a number, while Exercise_Code and the user name are
        ' quoted with single quotes doubled.
        strInsert = strInsert & DsExercises.Fields("Exercise_Counter").value.ToString & ", '"
        strInsert = strInsert & Replace(DsExercises.Fields("Exercise_Code").value.ToString, "'", "''") & "', '"
        strInsert = strInsert & Replace(System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString, "'", "''") & "')"
        ' Any exception from Execute, including a rejected duplicate favorite, is caught and
        ' dropped, so the user gets no message either way.
        Try
            DC.Execute(strInsert)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles both "All Users" and each practitioner item. RowId first holds the exercise row used
    ''' to position DsExercises, then is reused for the practitioner code written into the insert.
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I As Integer = 0
        Dim RowId As Integer
        Dim MenuItem As MenuItem = sender
        If LB.Visible Then
            RowId = LB.SelectedIndex
        Else
            Dim S As String = MenuItem.GetContextMenu().SourceControl.Name()
            S = S.Substring(1)
            If Not IsNumber(S) Then S = S.Substring(Len(S) - 1, 1)
            RowId = StartCounter + CInt(S)
        End If


        DsExercises.MoveFirst()

        I = 0
        Do Until I = RowId
            DsExercises.MoveNext()
            I = I + 1
        Loop


        'First menu option is for all users
        If MenuItem.Index = 0 Then
            ' -1 is stored as the practitioner code for a favorite meant for all users.
            RowId = -1
        Else
            ' The practitioner is found by stepping MenuItem.Index - 1 rows, e.g. the third item
            ' (Index 2) steps once and gives the second practitioner; this holds only while
            ' DsPractitioner has the same rows and order as when AddMenu ran.
            DsPractitioner.MoveFirst()
            I = 0
            Do Until I = MenuItem.Index - 1
                DsPractitioner.MoveNext()
                I = I + 1
            Loop
            RowId = DsPractitioner.Fields("Practitioner_Code").value
        End If
        'Insert Into new Favorite
        Dim strInsert As String
        ' Unlike ABFavorite_Click this insert has no UserId column.
        strInsert = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        strInsert = strInsert & "Values (" & RowId & ", "
        strInsert = strInsert & DsExercises.Fields("Exercise_Counter").value.ToString & ", '"
        strInsert = strInsert & Replace(DsExercises.Fields("Exercise_Code").value.ToString, "'", "''") & "')"
        Try
            DC.Execute(strInsert)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Toggles a leading "*" on both Exercise_Description and CommonName of the chosen row, then
    ''' reruns Search, which reopens DsExercises and rebuilds the list so the marker shows. The row
    ''' is identified by Exercise_Counter and Exercise_Code.
    ''' </summary>
    Private Sub ABBookmark_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim I As Integer = 0
        Dim RowId As Integer
        Dim MMenuItem As MenuItem = sender

        If LB.Visible Then
            RowId = LB.SelectedIndex
        Else
            Dim CtlName As String = MMenuItem.GetContextMenu().SourceControl.Name()
            CtlName = CtlName.Substring(1)
            If Not IsNumber(CtlName) Then CtlName = CtlName.Substring(Len(CtlName) - 1, 1)
            RowId = StartCounter + CInt(CtlName)
        End If

        DsExercises.MoveFirst()
        I = 0
        Do Until I = RowId
            DsExercises.MoveNext()
            I = I + 1
        Loop
        Dim Update As String

        Dim S As String
        If MMenuItem.Text = "Remove Bookmark" Then

            S = DsExercises.Fields("Exercise_Description").Value

            ' This drops the first character of both names and assumes each still starts with the
            ' "*" added below. A null common name (left by a bookmark set on Client History) stays
            ' null.
            S = S.Substring(1, Len(S) - 1)
            Update = "Update Exercise set Exercise_Description = '" & Replace(S, "'", "''")

            Update = Update & "', CommonName = " & UnstarredSql(DsExercises.Fields("CommonName").Value) & " where "
            Update = Update & "Exercise_Counter = " & DsExercises.Fields("Exercise_Counter").Value
            Update = Update & " and Exercise_Code = '" & Replace(DsExercises.Fields("Exercise_Code").Value.ToString, "'", "''") & "'"

        Else

            ' Adding the marker: a null CommonName becomes the text "*" here, because
            ' DBNull.ToString gives an empty string.
            Update = "Update Exercise set Exercise_Description = '*" & _
                      Replace(DsExercises.Fields("Exercise_Description").Value.ToString, "'", "''")

            Update = Update & "', CommonName = '*" & _
            Replace(DsExercises.Fields("CommonName").Value.ToString, "'", "''") & "' where "
            Update = Update & "Exercise_Counter = " & DsExercises.Fields("Exercise_Counter").Value
            Update = Update & " and Exercise_Code = '" & Replace(DsExercises.Fields("Exercise_Code").Value.ToString, "'", "''") & "'"

        End If
        ' Not wrapped in Try, so a database error raised by Execute reaches the menu click.
        DC.Execute(Update)
        Search()
    End Sub
    ''' <summary>
    ''' Forwards to PBView_Click, which works out the row itself. A right press on a thumbnail
    ''' already selects it through ImPic_MouseDown, so the viewed row is the one the menu was opened
    ''' on.
    ''' </summary>
    Private Sub ABViewEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PBView_Click(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Mirrors SearchType and NameType into three parallel sets of owner controls: menu items,
    ''' check boxes and toolbar buttons 10 to 12 (view style) and 14 to 15 (name type). Only a "L"
    ''' or "N" value gets its own set; anything else checks the picture style.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        If Not ParentFBase Then Exit Sub

        FBase.CBList.Enabled = True
        FBase.CBPicNames.Enabled = True
        FBase.CBPics.Enabled = True
        FBase.TBarMain.Buttons(10).Enabled = True
        FBase.TBarMain.Buttons(11).Enabled = True
        FBase.TBarMain.Buttons(12).Enabled = True
        FBase.ABSearchList0.Enabled = True
        FBase.ABSearchList1.Enabled = True
        FBase.ABSearchList2.Enabled = True
        ' Undo stays available only between a Clear and the next Undo.
        FBase.ABUndo.Enabled = UndoFlag

        If SearchType = "L" Then
            FBase.ABSearchList0.Checked = True
            FBase.ABSearchList1.Checked = False
            FBase.ABSearchList2.Checked = False
            FBase.CBList.Checked = True
            FBase.CBPicNames.Checked = False
            FBase.CBPics.Checked = False
            FBase.TBarMain.Buttons(10).Pushed = True
            FBase.TBarMain.Buttons(11).Pushed = False
            FBase.TBarMain.Buttons(12).Pushed = False
        ElseIf SearchType = "N" Then
            FBase.ABSearchList0.Checked = False
            FBase.ABSearchList1.Checked = True
            FBase.ABSearchList2.Checked = False
            FBase.CBList.Checked = False
            FBase.CBPicNames.Checked = True
            FBase.CBPics.Checked = False
            FBase.TBarMain.Buttons(10).Pushed = False
            FBase.TBarMain.Buttons(11).Pushed = True
            FBase.TBarMain.Buttons(12).Pushed = False
        Else
            FBase.ABSearchList0.Checked = False
            FBase.ABSearchList1.Checked = False
            FBase.ABSearchList2.Checked = True
            FBase.CBList.Checked = False
            FBase.CBPicNames.Checked = False
            FBase.CBPics.Checked = True
            FBase.TBarMain.Buttons(10).Pushed = False
            FBase.TBarMain.Buttons(11).Pushed = False
            FBase.TBarMain.Buttons(12).Pushed = True
        End If

        FBase._ABSearchName_0.Enabled = True
        FBase._ABSearchName_1.Enabled = True
        FBase.CBAnatomical.Enabled = True
        FBase.CBCommon.Enabled = True
        FBase.TBarMain.Buttons(14).Enabled = True
        FBase.TBarMain.Buttons(15).Enabled = True
        If NameType = "A" Then
            FBase._ABSearchName_0.Checked = True
            FBase._ABSearchName_1.Checked = False
            FBase.CBAnatomical.Checked = True
            FBase.CBCommon.Checked = False
            FBase.TBarMain.Buttons(14).Pushed = True
            FBase.TBarMain.Buttons(15).Pushed = False
        Else
            FBase._ABSearchName_0.Checked = False
            FBase._ABSearchName_1.Checked = True
            FBase.CBAnatomical.Checked = False
            FBase.CBCommon.Checked = True
            FBase.TBarMain.Buttons(14).Pushed = False
            FBase.TBarMain.Buttons(15).Pushed = True
        End If

    End Sub
    ''' <summary>
    ''' Reads the owner's menu state into SearchType and NameType, saves it as the tab's default and
    ''' then relayouts. Outside FBase the tab is forced to list and anatomical names and nothing is
    ''' saved.
    ''' </summary>
    Public Sub MenuChange() Implements ITab.MenuChange
        ' Stays True only when neither the style nor the name type changed; in that case the
        ' defaults are still saved but nothing is relaid out.
        Dim ChangeFlag As Boolean = True

        If Not ParentFBase Then
            SearchType = "L"
            NameType = "A"
            ChangeSearchType(False, False)
            Exit Sub
        End If

        If FBase.ABSearchList0.Checked Then
            If SearchType <> "L" Then ChangeFlag = False
            SearchType = "L"
        ElseIf FBase.ABSearchList1.Checked Then
            If SearchType <> "N" Then ChangeFlag = False
            SearchType = "N"
        Else
            If SearchType <> "P" Then ChangeFlag = False
            SearchType = "P"
        End If

        If FBase._ABSearchName_0.Checked Then
            If NameType <> "A" Then ChangeFlag = False
            NameType = "A"
        Else
            If NameType <> "C" Then ChangeFlag = False
            NameType = "C"
        End If

        Dim StrUpdate As String

        ' The tab control named TBMain2 keeps its defaults in the "2" columns, so each tab control
        ' remembers its own style for the same TabId.
        If TB.Name = "TBMain2" Then
            StrUpdate = "Update Tabs Set DefaultSearchType2 = '" & SearchType & "', DefaultNameType2 = '"
            StrUpdate = StrUpdate & NameType & "' where TabId = " & TabId
        Else
            StrUpdate = "Update Tabs Set DefaultSearchType = '" & SearchType & "', DefaultNameType = '"
            StrUpdate = StrUpdate & NameType & "' where TabId = " & TabId
        End If


        DC.Execute(StrUpdate)

        If ChangeFlag Then Exit Sub

        ' LB.Visible still reflects the old style here because ChangeSearchType has not run yet,
        ' so the emptiness checks look at what the user was viewing. With criteria but no results
        ' it only relayouts; with criteria and results it relayouts and searches again; without
        ' criteria it relayouts and clears.
        If CSearchGroups.HasOneFlag And LB.Items.Count = 0 And LB.Visible Then
            ChangeSearchType(False, False)
        ElseIf CSearchGroups.HasOneFlag And PicCount = 0 And Not LB.Visible Then
            ChangeSearchType(False, False)
        ElseIf CSearchGroups.HasOneFlag Then
            ChangeSearchType(False, True)
        Else
            ChangeSearchType(True, False)
        End If

    End Sub
    ''' <summary>
    ''' The list takes 67% of the page but always leaves at least 194 pixels on the right for the
    ''' button strip, e.g. a 500-wide page gives 335, which leaves 165, so the width becomes 500 -
    ''' 192 - 2 = 306.
    ''' </summary>
    Private Sub AddLB(ByVal TabId As Short)
        LB = New ListBox

        LB.Name = "LBSearch" & TabId
        LB.Left = 1
        LB.IntegralHeight = False
        LB.BackColor = System.Drawing.Color.Silver
        LB.Width = TP.Width * 0.67
        LB.ForeColor = System.Drawing.Color.Black
        If TP.Width - LB.Width < 192 Then
            LB.Width = TP.Width - 192 - 2
        End If
        ' The list starts below whatever part of the criteria groups covers its own horizontal
        ' span.
        LB.Top = CSearchGroups.GetHeight(1, LB.Width + 1) + 2
        LB.Height = TP.Height - LB.Top - 2
        LB.Tag = "LBSearch"
        AddHandler LB.SelectedIndexChanged, AddressOf LB_SelectedIndexChanged
        ' Tooltips are added only when the Bubble registry value is "True"; TTip must exist before
        ' this runs.
        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(LB, "Double clicking or using the space bar will move the exercise to the Print List. Using the arrow keys on the keyboard allows quick movement through the exercises")
        AddHandler LB.DoubleClick, AddressOf LB_DoubleClick
        AddHandler LB.KeyDown, AddressOf LB_KeyDown
        AddHandler LB.MouseDown, AddressOf LB_MouseDown
        AddHandler LB.GiveFeedback, AddressOf LB_GiveFeedback

        TP.Controls.Add(LB)
    End Sub
    ''' <summary>
    ''' Shared by the list, the preview and every thumbnail, so all drags from this tab show
    ''' PicCursor instead of the default drag cursors.
    ''' </summary>
    Private Sub LB_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        System.Windows.Forms.Cursor.Current = PicCursor
    End Sub
    ''' <summary>
    ''' Empties the criteria and the results and hides every thumbnail. The placeholder shows only
    ''' in list style. UndoFlag lets Undo bring the criteria back, and the owner's menus are
    ''' refreshed only when this tab is the selected page of whichever main tab control is visible.
    ''' </summary>
    Public Sub Clear() Implements ITab.Clear

        Dim IP As Leadtools.WinForms.RasterImageViewer
        Dim LP As System.Windows.Forms.Label

        CSearchGroups.ClearCriteria()

        IM.Visible = False
        If LB.Visible Then PHolder.Visible = True
        L.Text = ""
        LB.Items.Clear()
        PBNext.Enabled = False
        PBPrev.Enabled = False
        PicCount = 0
        For Each IP In ImPic
            IP.Visible = False
        Next
        For Each LP In LPic
            LP.Visible = False
        Next

        UndoFlag = True
        If FBase.TBMain.Visible Then
            If FBase.TBMain.SelectedTab.Name = TP.Name Then RefreshMenu()
        Else
            If FBase.TBMain2.SelectedTab.Name = TP.Name Then RefreshMenu()
        End If

    End Sub
    ''' <summary>
    ''' Restores the criteria kept by CSearchGroups and searches with them; when nothing comes back,
    ''' Search shows its "at least one criteria" message. Clearing UndoFlag disables a second undo
    ''' in the owner menu.
    ''' </summary>
    Public Sub Undo() Implements ITab.Undo
        CSearchGroups.Undo()
        Search()

        UndoFlag = False

        RefreshMenu()

    End Sub
    Private Sub PBClear_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Clear()
    End Sub

    ''' <summary>
    ''' Lays out a 192-pixel strip (three 63-pixel buttons with 1-pixel gaps: Search, View, Clear)
    ''' centred in the space right of the list, with Prev and Next, 70 pixels each, on the row
    ''' below. Prev and Next start disabled; Search enables them.
    ''' </summary>
    Private Sub AddButtons(ByVal TabId As Short)
        Dim Dist As Integer

        ' Dist is half the spare width of the right column, e.g. a 900-wide page: 900 - 603 - 1 -
        ' 192 = 104, so Dist = 52 and the strip runs from 656 to 848. A page too narrow for the
        ' strip gives 0.
        Dist = (TP.Width - (TP.Width * 0.67) - 1 - 192) \ 2
        If Dist < 0 Then Dist = 0
        ' BTop sits 2 pixels below the criteria groups over the strip's own span, so the buttons
        ' never overlap them.
        BTop = CSearchGroups.GetHeight(TP.Width - 192 - Dist, TP.Width - Dist) + 2

        PBClear = New Button

        PBClear.Name = "PBClear" & TabId
        PBClear.BackColor = System.Drawing.Color.Silver
        PBClear.AccessibleDescription = "Clear"
        PBClear.ImageAlign = ContentAlignment.MiddleCenter
        PBClear.Width = 63
        PBClear.Height = 39
        PBClear.Left = TP.Width - 64 - Dist
        PBClear.Top = BTop
        PBClear.Image = My.Resources.Clear_63x39
        AddHandler PBClear.Click, AddressOf PBClear_Click
        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBClear, "Clears the Found List and all Search Criteria")

        TP.Controls.Add(PBClear)

        PBView = New Button

        PBView.AccessibleDescription = "View Edit"
        PBView.BackColor = System.Drawing.Color.Silver
        PBView.ImageAlign = ContentAlignment.MiddleCenter

        PBView.Name = "PBView" & TabId
        PBView.Width = 63
        PBView.Height = 39
        PBView.Left = TP.Width - 128 - Dist
        PBView.Top = BTop
        PBView.Image = My.Resources.View_Edit_63x39
        AddHandler PBView.Click, AddressOf PBView_Click
        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBView, "View the selected exercise")

        TP.Controls.Add(PBView)

        PBSearch = New Button
        PBSearch.AccessibleDescription = "Search"
        PBSearch.BackColor = System.Drawing.Color.Silver

        PBSearch.Name = "PBSearch" & TabId
        PBSearch.ImageAlign = ContentAlignment.MiddleCenter
        PBSearch.Width = 63
        PBSearch.Height = 39
        PBSearch.Left = TP.Width - 192 - Dist
        PBSearch.Top = BTop
        PBSearch.Image = My.Resources.Search_63x39
        AddHandler PBSearch.Click, AddressOf PBSearch_Click
        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBSearch, "Find the exercises based upon the selected criteria")

        TP.Controls.Add(PBSearch)

        PBNext = New Button

        PBNext.AccessibleDescription = "Next"
        PBNext.BackColor = System.Drawing.Color.Silver
        PBNext.Name = "PBNext"
        PBNext.Width = 70
        PBNext.Height = 20
        PBNext.Left = TP.Width - 192 - Dist + 71
        PBNext.Top = BTop + 40
        PBNext.ImageAlign = ContentAlignment.MiddleCenter
        PBNext.Image = My.Resources.Next_70x20
        PBNext.Enabled = False
        AddHandler PBNext.Click, AddressOf PBNext_Click
        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBNext, "Gets the next group of found exercises")
        TP.Controls.Add(PBNext)

        PBPrev = New Button

        PBPrev.AccessibleDescription = "Previous"
        PBPrev.BackColor = System.Drawing.Color.Silver
        PBPrev.Name = "PBPrev"
        PBPrev.Width = 70
        PBPrev.Height = 20
        PBPrev.Left = TP.Width - 192 - Dist
        PBPrev.Top = BTop + 40
        PBPrev.ImageAlign = ContentAlignment.MiddleCenter
        PBPrev.Image = My.Resources.Back_70x20
        PBPrev.Enabled = False
        AddHandler PBPrev.Click, AddressOf PBPrev_Click
        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBPrev, "Gets the previous group of found exercises")
        TP.Controls.Add(PBPrev)

    End Sub
    ''' <summary>
    ''' Builds the list-style preview as a square in the column right of the list, below the buttons
    ''' and the 20-pixel count row, with the placeholder group box at the same bounds.
    ''' </summary>
    Private Sub AddPic(ByVal TabId As Short)
        Dim PW, PH, PT, PL As Integer

        IM = New Leadtools.WinForms.RasterImageViewer()
        PHolder = New GroupBox

        ' The side is the smaller of the free width and height, centred along the other axis, e.g.
        ' page 900x600 with BTop 150: PW = 296, PH = 600 - 189 - 1 - 20 = 390, so the top becomes
        ' 150 + 39 + 47 + 20 = 256, the left 604 and the side 296.
        PW = TP.Width - (TP.Width * 0.67) - 1
        PH = TP.Height - (BTop + 39) - 1 - 20

        If PH > PW Then
            PT = BTop + 39 + (PH - PW) \ 2 + 20
            PL = (TP.Width * 0.67) + 1
            PH = PW
        Else
            PT = BTop + 39 + 20
            PL = (TP.Width * 0.67) + 1 + (PW - PH) \ 2
            PW = PH
        End If

        IM.Tag = "ImView"
        IM.Visible = False

        IM.Top = PT
        IM.Left = PL
        IM.Width = PW
        IM.Height = PH

        IM.AutoScroll = False

        IM.InteractiveMode = RasterViewerInteractiveMode.None
        IM.SizeMode = RasterPaintSizeMode.FitAlways
        ' Uses the shared menu, so AddMenu must have run before this method.
        IM.ContextMenu = Menu

        ' Pressing the preview drags the list's selected row, and double clicking it moves that
        ' row, as the list itself does.
        AddHandler IM.MouseDown, AddressOf Im_MouseDown
        AddHandler IM.DoubleClick, AddressOf Im_DblClick
        AddHandler IM.GiveFeedback, AddressOf LB_GiveFeedback
        TP.Controls.Add(IM)


        PHolder.Tag = "PicHolder"
        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        PHolder.Visible = True

        TP.Controls.Add(PHolder)
    End Sub
    ''' <summary>
    ''' The count label shares the row of Prev and Next, 40 pixels below BTop. Its left edge is set
    ''' again by ChangeSearchType and Resize for the current style.
    ''' </summary>
    Private Sub AddLabel(ByVal TabId As Short)
        L = New Label

        L.Name = "LFound" & TabId
        L.Width = TP.Width - (TP.Width * 0.67) - 1
        L.Height = 20
        L.Top = BTop + 40
        If SearchType = "L" Then
            L.Left = PBSearch.Left
        Else
            L.Left = PBNext.Left + PBNext.Width + 1
        End If
        L.Left = (TP.Width * 0.67) + ((TP.Width - (TP.Width * 0.67) - 1 - 192) \ 2)

        L.Tag = "LFound"
        L.Visible = False
        L.ForeColor = System.Drawing.Color.Black

        TP.Controls.Add(L)

    End Sub
    ''' <summary>
    ''' Creates and names the page, picks its default style and module limits from the matching
    ''' DsTabs row, and adds the page to TabCtrl sized to its display rectangle. Controls are built
    ''' only when Initialize is True; otherwise InitTab must be called later, and until then
    ''' ChangeSearchType returns at once.
    ''' </summary>
    Public Sub New(ByVal TId As Short, ByRef TabCtrl As CTabControlCustom, ByRef F As Form, ByRef Exers As CExercises, ByVal Initialize As Boolean)
        Dim FIni(3) As String, I As Integer, ModCode As String
        _initialized = Initialize


        'Allows the Exercise Expert demo to be locked to specific modules 
        'and gives option to have modules disabled without limiting them
        '***************************************************************************************


        TB = TabCtrl
        TP = New CTabControlCustom.custom_TabPage
        ' Tab ids in this list, and every id from 1000 up, get blue tab text.
        If TId >= 1000 Or TId = 28 Or TId = 30 Or TId = 10 Or TId = 37 Or TId = 36 Or TId = 25 Or TId = 21 Or TId = 39 Or TId = 6 Or TId = 22 Or TId = 24 Or TId = 7 Or TId = 13 Or TId = 38 Or TId = 23 Or TId = 29 Or TId = 11 Then
            TP.TabForeColor = System.Drawing.Color.Blue
        End If

        Exercises = Exers

        'TabID is used to keep up with Tabs on the DB side of things
        TabId = TId
        If TabId > -1 Then


            ' DsTabs is scanned from the first row until the TabId column matches.
            DsTabs.MoveFirst()
            Do While Not DsTabs.EOF AndAlso DsTabs.Fields("TabId").value <> TabId
                DsTabs.MoveNext()
            Loop
            TP.Name = "TP" & DsTabs.Fields("Name").Value
            TP.Text = DsTabs.Fields("Name").Value
            'Add spaces to the text so there is no ... at the end of the name in the tab.
            If TabId = 34 Or TabId = 35 Or TabId = 24 Or TabId = 38 Then
                TP.Text = TP.Text + "   "
            End If


            'If tab name is from search let's figure out the correct searchtype
            If GetReg("SearchTab", "Body Area") = TP.Text Then
                If GetReg("DefaultTabStyle", "PicName") = "List" Then
                    SearchType = "L"
                ElseIf GetReg("DefaultTabStyle", "PicName") = "PicName" Then
                    SearchType = "N"
                Else
                    SearchType = "P"
                End If

                If GetReg("Anatomical", "True") = "True" Then
                    NameType = "A"
                Else
                    NameType = "C"
                End If

            Else
                If IsDBNull(DsTabs.Fields("DefaultSearchType").Value) Then
                    SearchType = "N"
                    NameType = "A"
                Else
                    SearchType = DsTabs.Fields("DefaultSearchType").Value
                    NameType = DsTabs.Fields("DefaultNameType").Value
                End If

            End If

            ' For program "E" each listed module is checked in order: the first owned one clears
            ' Demo and the module limits; if none is owned, Module0 to Module2 keep the listed
            ' codes and the tab text gets a leading "*".
            If Security.Program = "E" And Not IsDBNull(DsTabs.Fields("ModuleCode").Value) Then
                ModCode = DsTabs.Fields("ModuleCode").Value
                ' Splits on commas into at most three pieces, e.g. "2,5" gives {"2", "5"} and
                ' "2,5,7,9" gives {"2", "5", "7,9"}.
                FIni = ModCode.Split(New Char(1) {","c, Nothing}, 3)
                Demo = True
                For I = 0 To FIni.Length - 1
                    If Security.GetModule(FIni(I)) Then
                        Demo = False
                        Module0 = -1
                        Module1 = -1
                        Module2 = -1
                        Exit For
                    End If
                    If I = 0 Then
                        ' The string is converted to Short implicitly, which Option Strict Off
                        ' allows.
                        Module0 = FIni(0)
                    ElseIf I = 1 Then
                        Module1 = FIni(1)
                    Else
                        Module2 = FIni(2)
                    End If
                Next I
                If Demo Then TP.Text = "*" & TP.Text
            ElseIf Security.Program = "B" And Not IsDBNull(DsTabs.Fields("ModuleCode").Value) Then
                ModCode = DsTabs.Fields("ModuleCode").Value
                FIni = ModCode.Split(New Char(1) {","c, Nothing}, 3)
                Demo = True
                For I = 0 To FIni.Length - 1
                    If Security.GetModule(FIni(I)) Then
                        Demo = False
                        Exit For
                    End If
                Next I
                If Demo Then
                    TP.Text = "*" & TP.Text
                    TP.TabForeColor = System.Drawing.Color.Blue
                End If
            End If

        Else
            'If tabid is -1 then the body search tab is loading
            TP.Name = "TPBodyArea"
            TP.Text = "All"
            NameType = "A"
            SearchType = "L"
        End If

        If TB.Parent.Name = "FmBase" Then
            ParentFBase = True
        Else
            ParentFBase = False
        End If

        BForm = TB.Parent
        ' The page is added and sized before InitTab, because every control InitTab creates is
        ' laid out from TP.Width and TP.Height.
        TB.TabPages.Add(TP)
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        TP.Tag = CStr(TabId)
        TP.BackColor = System.Drawing.Color.Silver

        ' ChangeSearchType runs either way; it does nothing unless InitTab has run.
        If Initialize Then InitTab()

        ChangeSearchType(False, False)

    End Sub
    ''' <summary>
    ''' The order matters: criteria groups before anything laid out under them, TTip before any
    ''' tooltip, the list before the menu that attaches to it, buttons before the preview and label
    ''' that read BTop, PBSearch and PBNext, and the menu before the viewers that share it.
    ''' </summary>
    Public Sub InitTab() Implements ITab.InitTab
        Dim I As Short

        CSearchGroups = New CSearchGroups(TabId, TP, 1, 1, TP.Width, TP.Height)

        TTip = New System.Windows.Forms.ToolTip()

        AddLB(TabId)

        'create the buttons 
        AddButtons(TabId)

        'Add the menu
        AddMenu()

        'Add the picturebox
        AddPic(TabId)

        'Add the labels
        AddLabel(TabId)

        ' Slots A0 to A20 are created in advance; PopulatePictures creates more when a page has
        ' more slots.
        For I = 0 To 20
            AddPictures("A" & CStr(I))
            AddLabels("A" & CStr(I))
        Next I
        ' Set last, so ChangeSearchType and Resize keep returning early until every control
        ' exists.
        _initialized = True

    End Sub
    Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises

        ' The collection MoveSearchRow adds chosen rows to.
        Exercises = Exers

    End Sub
    ''' <summary>
    ''' Shows the list, preview and placeholder in list style and Prev and Next otherwise, moving
    ''' the count label to match. ClearFlag takes precedence over SearchFlag.
    ''' </summary>
    Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType

        If Not Initialized Then Exit Sub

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
            L.Left = PBNext.Left + PBNext.Width + 1
        End If

        If ClearFlag Then
            Clear()
        ElseIf SearchFlag Then
            Search()
        End If

    End Sub
    ''' <summary>
    ''' Returns the WHERE text for this tab. If the tab has exercises linked through
    ''' TabExerciseCriteria, it limits results to them and then adds the criteria from
    ''' CSearchGroups; otherwise only the criteria from CSearchGroups are returned, which may be
    ''' empty.
    ''' </summary>
    Public Function GetCriteria() As String

        Dim SSearch As String
        Dim RS As New CADORecordset

        SSearch = "Select Exercise_Counter, Exercise_Code from ExerciseCriteriaLink where "
        SSearch = SSearch & "ExerciseCriteriaId in (Select ExerciseCriteriaId from TabExerciseCriteria "
        SSearch = SSearch & "where TabId = " & TabId & ")"

        RS.Open(SSearch, DB, "", False)

        If RS.EOF Then
            GetCriteria = CSearchGroups.GetSearchCriteria()
        Else
            ' Each linked exercise is matched on its trimmed code followed by its counter, e.g.
            ' code "AB" with counter 12 gives 'AB12', compared with the code-plus-cstr(counter)
            ' expression.
            SSearch = " Exercise.Exercise_Code + cstr(Exercise.Exercise_Counter) in ("

            Do Until RS.EOF
                SSearch = SSearch & "'" & Replace(Trim(RS.Fields("Exercise_Code").Value), "'", "''")
                SSearch = SSearch & RS.Fields("Exercise_Counter").Value & "', "
                RS.MoveNext()
            Loop
            ' Drops the final ", " left by the loop before closing the list.
            SSearch = SSearch.Substring(0, Len(SSearch) - 2) & ") and "
            SSearch = SSearch & CSearchGroups.GetSearchCriteria()
            GetCriteria = SSearch
        End If

        RS.Close()

    End Function

    ''' <summary>
    ''' P is the picture file name without the ".cmp" extension and A the alignment: "V" and "H"
    ''' pictures use a 5:8 shape (0.625 and 1.6 are its two ratios), anything else is square.
    ''' </summary>
    Public Sub GetPicture(ByVal P As String, ByVal A As String)
        Dim W As Integer, H As Integer, PT As Integer, PL As Integer
        If IsDBNull(P) Then
            IM.Visible = False
            PHolder.Visible = True
        Else
            PHolder.Visible = False
            IM.Visible = True
            W = TP.Width - LB.Left - LB.Width - 1

            PL = LB.Left + LB.Width + 1

            ' Narrow pages with box criteria lay the preview under the criteria groups over its
            ' own column; otherwise it goes under the button and count rows.
            If TP.Width < 700 And CSearchGroups.BoxSearch Then
                PT = CSearchGroups.GetHeight(PL, TP.Width) + 1
                H = TP.Height - PT - 4
            Else
                H = TP.Height - (BTop + 39) - 1 - 20 - 5
                PT = BTop + 39 + 1 + 20
            End If
            ' A portrait picture takes the full height unless its width would not fit, e.g. W 200
            ' and H 400: 250 > 200, so H becomes 320, the top moves down (400 - 320) \ 2 = 40 and
            ' the width is 200.
            If A = "V" Then
                If H * 0.625 > W Then
                    PT = PT + (H - W * 1.6) \ 2
                    H = W * 1.6
                End If
                IM.Height = H
                IM.Width = H * 0.625
                IM.Left = PL + (W - H * 0.625) \ 2
                IM.Top = PT
            ElseIf A = "H" Then
                If W * 0.625 > H Then
                    PL = PL + (W - H * 1.6) \ 2
                    W = H * 1.6
                End If
                IM.Height = W * 0.625
                IM.Width = W
                IM.Left = PL
                IM.Top = PT + (H - W * 0.625) \ 2
            Else
                If W > H Then
                    IM.Height = H
                    IM.Width = H
                    IM.Left = PL + (W - H) \ 2
                    IM.Top = PT
                Else
                    IM.Height = W
                    IM.Width = W
                    IM.Left = PL
                    IM.Top = PT + (H - W) \ 2
                End If
            End If
            ' When LoadPic reports False the preview is hidden and the placeholder shown again.
            If Not PIC.LoadPic(IM, PicPath & P & ".cmp") Then
                IM.Visible = False
                PHolder.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns an extra WHERE clause that limits rows to exercises in allowed modules. It is empty
    ''' unless the program is "E" and the tab is not 31 or 32.
    ''' </summary>
    Private Function ModuleSearchCriteria() As String

        Dim SCriteria As String, I As Short

        If Security.Program <> "E" Or TabId = 31 Or TabId = 32 Then
            ModuleSearchCriteria = ""
            Exit Function
        End If

        SCriteria = "and ("

        ' Example: Module0 = 2 and Module1 = 5 give "and (Module2 = -1 or Module5 = -1)". The
        ' trailing " or " is cut off at the end. With no module allowed it is "and (False)".
        If Module0 = -1 Then
            For I = 0 To 25
                If Security.GetModule(I) Or Module0 = I Or Module1 = I Or Module2 = I Or Security.Demo Then
                    SCriteria = SCriteria & "Module" & Trim(I) & " = -1 or "
                End If
            Next I
        Else
            SCriteria = SCriteria & "Module" & Trim(Module0) & " = -1 or "
            If Module1 <> -1 Then SCriteria = SCriteria & "Module" & Trim(Module1) & " = -1 or "
            If Module2 <> -1 Then SCriteria = SCriteria & "Module" & Trim(Module2) & " = -1 or "
        End If

        ' "and (False)" keeps the clause valid when no module is allowed, and so returns no rows.
        If SCriteria = "and (" Then Return "and (False)"
        ModuleSearchCriteria = SCriteria.Substring(0, Len(SCriteria) - 4) & ")"

    End Function

    ''' <summary>
    ''' Builds the full SELECT for a search. Exercise_Description is the first column, which other
    ''' methods read as Fields(0).
    ''' </summary>
    Private Function GetTabCriteria() As String

        Dim SSearch As String, Criteria As String

        SSearch = "SELECT Exercise_Description, CommonName, Exercise.Exercise_Counter, "
        SSearch = SSearch & "Exercise.Exercise_Code, Picture, Alignment, Module0, Module1, "
        SSearch = SSearch & "Module2, Module3, Module4, Module5, Module6, Module7, Module8,"
        SSearch = SSearch & "Module9, Module10, Module11 FROM Exercise "

        'The code between these next lines is for the noname option.

        If GetReg("NoNames", "False") = "True" Then
            ' With NoNames on, a left join keeps exercises that have no sequence-0 picture row;
            ' their Picture is null, which GetPicture, LBSearchSelect and PopulatePictures handle
            ' with a placeholder.
            SSearch = SSearch & "LEFT JOIN Picture ON (Exercise.Exercise_Code = Picture.Exercise_Code) "
            SSearch = SSearch & "AND (Exercise.Exercise_Counter = Picture.Exercise_Counter) AND "
            SSearch = SSearch & "(Picture.Picture_Seq = (Exercise.Exercise_Counter * 0)) WHERE "
            SSearch = SSearch & "Exercise.Exercise_Code <> 'P' "
        Else
            ' Otherwise an inner join keeps only exercises with a picture row whose Picture_Seq is
            ' 0. Code 'P' is excluded in both forms.
            SSearch = SSearch & ", Picture WHERE Exercise.Exercise_Code = Picture.Exercise_Code AND "
            SSearch = SSearch & "Exercise.Exercise_Counter = Picture.Exercise_Counter AND "
            SSearch = SSearch & "Exercise.Exercise_Code <> 'P' and Picture_Seq = 0"
        End If

        ' In video mode, exercises listed in dbo_exercise with a video are left out, only rows
        ' with Both_Flag 0 stay, and ordering is always by description.
        If GlobalVideo Then
            SSearch = SSearch & " and Exercise.Exercise_Counter not in (Select Exercise_Counter from dbo_exercise where HasVideo <> 0)"
            SSearch = SSearch & " and Both_Flag = 0 "
        End If

        Criteria = GetCriteria()

        If Len(Trim(Criteria)) > 0 Then
            SSearch = SSearch & " and " & Criteria & " "
        End If

        'Restrict based on Module Code
        SSearch = SSearch & ModuleSearchCriteria()

        'In office mode select the master data and the data of the current office
        If GetReg("Kindred", "False") = "True" Then
            SSearch = SSearch & " and (Office_Code = 'MASTER' or Office_Code = '" & _
            Replace(GetReg("Office", "MASTER"), "'", "''") & "') "


        ElseIf GetReg("Physio", "False") = "True" Then

            SSearch = SSearch & " and (Office_Code = 'MASTER' or Office_Code = '" & _
            Replace(GetReg("Office", "MASTER"), "'", "''") & "') "

        ElseIf GetReg("Matrix", "False") = "True" Then

            SSearch = SSearch & " and Office_Code in (" & GetMatrixOffice() & ") "


        End If


        'Add the order to the search. 
        If GlobalVideo Then
            SSearch = SSearch & " order by Exercise.Exercise_Description"
        ElseIf NameType = "A" Then
            SSearch = SSearch & " order by Exercise.Exercise_Description"
        Else
            SSearch = SSearch & " order by Exercise.CommonName"
        End If

        GetTabCriteria = SSearch

    End Function

    ''' <summary>
    ''' Clears the current results, builds the query and refuses to run without criteria unless in
    ''' video mode. It then fills either the list or the first thumbnail page. DsExercises is
    ''' created once and reopened for each search.
    ''' </summary>
    Private Sub Search()
        Dim Name As String

        Cursor.Current = Cursors.WaitCursor
        LB.Items.Clear()
        PicturesClear()


        Dim SSearch As String = GetTabCriteria()

        If Not CSearchGroups.HasOneFlag() And GlobalVideo = False Then
            MsgBox("At least one criteria must be selected in order to search.", MsgBoxStyle.OkOnly, Security.Title)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If DsExercises Is Nothing Then DsExercises = New CADORecordset

        DsExercises.Open(SSearch, DB, "", False)
        ' An empty result resets the result area as Clear does, but keeps the criteria and
        ' UndoFlag.
        If DsExercises.EOF Then
            Beep()
            MsgBox("No exercises with this search criteria found.", MsgBoxStyle.OkOnly, Security.Title)
            IM.Visible = False
            If LB.Visible Then PHolder.Visible = True
            L.Text = ""
            LB.Items.Clear()
            PBNext.Enabled = False
            PBPrev.Enabled = False
            PicCount = 0
            Dim IP As Leadtools.WinForms.RasterImageViewer
            Dim LP As System.Windows.Forms.Label
            For Each IP In ImPic
                IP.Visible = False
            Next
            For Each LP In LPic
                LP.Visible = False
            Next
            Exit Sub
        End If
        L.Visible = True
        ' PBNext.Visible tells thumbnail style apart, which gets the shorter count text for the
        ' narrow label next to Next.
        If DsExercises.RecordCount = 1 Then
            If PBNext.Visible Then
                L.Text = "1 Found"
            Else

                L.Text = "Found: (1 Exercise)"
            End If
        Else
            If PBNext.Visible Then
                L.Text = DsExercises.RecordCount & " Exer."
            Else
                L.Text = "Found: (" & DsExercises.RecordCount & " Exercises)"
            End If
        End If

        If LB.Visible Then
            Do Until DsExercises.EOF
                ' List text follows NameType, as in PopulatePictures and MoveSearchRow, so list
                ' index and row stay aligned.
                If NameType = "C" And PIC.DBLen(DsExercises.Fields("CommonName").Value) > 1 Then
                    Name = DsExercises.Fields("CommonName").Value
                Else
                    Name = DsExercises.Fields(0).Value
                End If
                ' In demo mode for program "E" each name gets a suffix for the first module flag
                ' that is true, checked from Module0 upward.
                If Security.Program = "E" Then
                    If Security.Demo Then
                        If DsExercises.Fields("Module0").Value Or DsExercises.Fields("Module1").Value Then
                            Name = Name + " (Base Mod)"
                        ElseIf DsExercises.Fields("Module2").Value Then
                            Name = Name + " (Elastic-Upper)"
                        ElseIf DsExercises.Fields("Module3").Value Then
                            Name = Name + " (Elastic-Lower)"
                        ElseIf DsExercises.Fields("Module4").Value Then
                            Name = Name + " (Ball)"
                        ElseIf DsExercises.Fields("Module5").Value Then
                            Name = Name + " (AROM-Upper)"
                        ElseIf DsExercises.Fields("Module6").Value Then
                            Name = Name + " (AROM-Lower)"
                        ElseIf DsExercises.Fields("Module7").Value Then
                            Name = Name + " (Stretch)"
                        ElseIf DsExercises.Fields("Module8").Value Then
                            Name = Name + " (Yoga)"
                        ElseIf DsExercises.Fields("Module9").Value Then
                            Name = Name + " (Stabilization)"
                        ElseIf DsExercises.Fields("Module10").Value Then
                            Name = Name + " (Pilates)"
                        ElseIf DsExercises.Fields("Module11").Value Then
                            Name = Name + " (Aquatics)"
                        End If
                    End If
                End If
                LB.Items.Add(Name)
                DsExercises.MoveNext()
            Loop
            If LB.Visible And LB.Items.Count > 0 Then
                ' Selecting row 0 raises SelectedIndexChanged, which shows its preview through
                ' LBSearchSelect.
                LB.SelectedIndex = 0
            Else
                IM.Visible = False
                PHolder.Visible = True
                L.Text = ""
            End If

        Else 'It is in the thumbnail list

            StartCounter = 0
            ' PopulatePictures returns True when the first page already holds the last row, so
            ' Next stays disabled.
            If PopulatePictures(0) Then
                PBNext.Enabled = False
            Else

                PBNext.Enabled = True
            End If

            PBPrev.Enabled = False

        End If

        Cursor.Current = Cursors.Arrow

    End Sub
    Private Sub PBSearch_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)

        Search()
    End Sub
    ''' <summary>
    ''' Positions DsExercises on the selected row and shows its picture, or the placeholder when
    ''' Picture is null.
    ''' </summary>
    Private Sub LBSearchSelect()
        Dim I As Short


        If DsExercises Is Nothing Then Exit Sub
        If LB.SelectedIndex = -1 Then Exit Sub

        DsExercises.MoveFirst()
        I = 0
        Do Until I = LB.SelectedIndex
            DsExercises.MoveNext()
            I = I + 1
        Loop

        If IsDBNull(DsExercises.Fields("Picture").Value) Then
            IM.Visible = False
            PHolder.Visible = True
        Else
            GetPicture(DsExercises.Fields("Picture").Value, DsExercises.Fields("Alignment").Value)
        End If

        LB.Focus() 'for when the user goes from clicking to arrow keys.

    End Sub
    ''' <summary>
    ''' Entry point for drops and callers outside this class: the drag data from this tab is a row
    ''' index as text. Location -1 appends; any other value inserts at that position.
    ''' </summary>
    Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow
        If Demo Then
            DemoMessage()
        Else
            ' Numeric strings are used as the row index as they are. Otherwise the first character
            ' is dropped, e.g. "A7" gives 7. Other text, e.g. dropped from another program, is
            ' ignored.
            If IsNumeric(S) Then
                MoveSearchRow(CInt(S), Location)
            ElseIf IsNumeric(Mid(S, 2)) Then
                MoveSearchRow(CInt(S.Substring(1, Len(S) - 1)), Location)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds the row to Exercises and puts its display name at the same position in the owner's
    ''' LBSelect list, so the two stay in step. CheckOrder then runs on the list, and the owner's
    ''' picture page is rebuilt.
    ''' </summary>
    Private Sub MoveSearchRow(ByVal Index As Integer, Optional ByVal Location As Short = -1)
        Dim I As Short = 0
        Dim MoveEx As CExercise

        On Error GoTo ErrorHandler

        If Demo Then
            DemoMessage()
            Exit Sub
        End If
        If Index = -1 Then Exit Sub

        If DsExercises Is Nothing Then Exit Sub

        DsExercises.MoveFirst()
        Do Until I = Index
            DsExercises.MoveNext()
            I = I + 1
        Loop

        If Location = -1 Then
            MoveEx = Exercises.AddExercise(DsExercises.Fields("Exercise_Counter").Value, DsExercises.Fields("Exercise_Code").Value, (IIf(NameType = "C", True, False)), -1)
        Else
            MoveEx = Exercises.InsertExercise(DsExercises.Fields("Exercise_Counter").Value, DsExercises.Fields("Exercise_Code").Value, Location, (IIf(NameType = "C", True, False)), -1)
        End If
        MoveEx.Picture = DsExercises.Fields("Picture").Value & ".cmp"

        MoveEx.Alignment = DsExercises.Fields("Alignment").Value
        ' The description, sets and repetitions are reset on the new item; picture and alignment
        ' come from the search row.
        MoveEx.Exercise_Description = ""
        MoveEx.Sets = 0
        MoveEx.Repetitions = 0

        If NameType = "C" And PIC.DBLen(DsExercises.Fields("CommonName").Value) > 1 Then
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

        Exercises.CheckOrder(BForm.lBSelect)

        If ParentFBase Then
            FBase.CPicSelect.BuildPage(-1)
        End If

        LB.Focus()

        Exit Sub

' Error 3167 only shows a message; errors 3001 to 3499 show a message and End stops the whole
' application; any other error resumes at the next statement.
ErrorHandler:

        If (Err.Number = 3167) Then
            MsgBox("Selected row has been deleted by user.  Updating list.", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf (Err.Number > 3000 And Err.Number < 3500) Then
            MsgBox("Error in MoveSearchRow. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
            End
        Else
            Resume Next
        End If

    End Sub
    Private Sub LB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LBSearchSelect()
    End Sub
    Private Sub LB_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveSearchRow(LB.SelectedIndex)
    End Sub
    Private Sub LB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = e.KeyCode
        ' KeyCode 13 is Enter and 32 is Space.
        If (KeyCode = 13 Or KeyCode = 32) And sender.SelectedIndex > -1 Then
            MoveSearchRow(LB.SelectedIndex)
        End If
    End Sub
    Private Sub LB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' DoDragDrop does not return until the drag ends, so the click handling below runs
        ' afterwards. The drag data is the row index as text. The second press of a double click
        ' starts no drag, so its release reaches the list, which raises DoubleClick.
        If e.Button = MouseButtons.Left And e.Clicks = 1 Then
            'This also seems to be necessary although I do not understand it as
            'mouse down also gets triggered by mouseclick
            sender.DoDragDrop(CStr(sender.SelectedIndex), DragDropEffects.Copy)
        End If
        ' Runs after DoDragDrop returns, so the preview updates to the row under the press.
        If e.Clicks = 1 Then
            LBSearchSelect()
        End If
    End Sub
    ''' <summary>
    ''' Opens the view dialog for the selected row: the list selection in list style, or the visible
    ''' thumbnail with BorderStyle 0 (the mark SelectPicture sets) in thumbnail style.
    ''' </summary>
    Private Sub PBView_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)

        Dim SelRow As Short = -1
        Dim Index As Short

        Dim VForm As FmView

        On Error GoTo ErrorHandler

        If Demo Then
            DemoMessage()
            Exit Sub
        End If

        If LB.Visible Then
            SelRow = LB.SelectedIndex 'is what BookMark needs
        Else

            ' ImPic is 1-based and in creation order, so position Index holds slot Index - 1, e.g.
            ' StartCounter 20 and the third thumbnail give row 20 + 3 - 1 = 22.
            Index = 1
            Do Until Index = PicCount + 1
                If ImPic.Item(Index).BorderStyle = 0 And ImPic.Item(Index).Visible Then
                    SelRow = Index + StartCounter - 1 'is what Bookmark needs
                    Exit Do
                End If
                Index = Index + 1
            Loop

        End If

        If SelRow = -1 Then
            Beep()
            MsgBox("An exercise must be selected before it can be viewed.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        DsExercises.MoveFirst()

        Index = 0
        Do Until Index = SelRow
            DsExercises.MoveNext()
            Index = Index + 1
        Loop
        VForm = New FmView()
        VForm.Exercise = New CExercise(DsExercises.Fields("Exercise_Counter").Value, DsExercises.Fields("Exercise_Code").Value, (IIf(NameType = "C", True, False)))
        VForm.Exercise.GetFromDB(True)
        ' ForceSaveFlag is set before ShowDialog.
        VForm.ForceSaveFlag = True

        VForm.ShowDialog()

        ' When the exercise was deleted in the dialog, the owner's selection and its Exercises are
        ' cleared and the search is run again, so no list holds the deleted row.
        If VForm.DeleteFlag Then
            BForm.ClearSelect()
            BForm.Exercises.Clear()
            Search()
        End If

        Exit Sub

ErrorHandler:

        ' Error 340 resumes at the next statement; 3167 shows a message and searches again; errors
        ' 3001 to 3499 end the application; any other error resumes.
        If Err.Number = 340 Then     'no item selected in a list
            Resume Next
        ElseIf (Err.Number = 3167) Then
            MsgBox("Selected row has been deleted by user.  Updating list.", MsgBoxStyle.OkOnly, Security.Title)
            Search()
        ElseIf (Err.Number > 3000 And Err.Number < 3500) Then
            MsgBox("Error in FmSearch.PBView Click. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
            End
        Else
            Resume Next
        End If


    End Sub
    Private Sub ImPic_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        ' BorderStyle 0 marks the thumbnail already selected, so clicking it again does nothing.
        If eventSender.BorderStyle = 0 Then Exit Sub
        SelectPicture(eventSender)
        ' Focus lets Enter or Space on the thumbnail reach ImPic_KeyDownEvent.
        eventSender.focus()
    End Sub

    Private Sub ImPic_MouseDown(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim PicName As String

        If e.Button = MouseButtons.Left And e.Clicks = 1 Then
            ' The slot is the number after the leading "A", e.g. "A7" gives 7. The drag data
            ' is StartCounter + slot.
            PicName = eventSender.Name.SubString(1)
            If IsNumeric(PicName) Then
                eventSender.DoDragDrop(CStr(StartCounter + CInt(PicName)), DragDropEffects.Copy)
            Else
                ' When the text after "A" is not numeric, only its second character is used as the
                ' slot.
                eventSender.DoDragDrop(CStr(StartCounter + CInt(PicName.Substring(1, 1))), DragDropEffects.Copy)

            End If

        End If
        ' Single presses with either button then select the thumbnail, after any drag has ended.
        If e.Clicks = 1 Then
            ImPic_ClickEvent(eventSender, e)
        End If

    End Sub

    Private Sub Im_MouseDown(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left And e.Clicks = 1 Then
            ' The drag starts on the list, so a drop sees the same data as a drag from the list.
            LB.DoDragDrop(CStr(LB.SelectedIndex), DragDropEffects.Copy)

        End If

    End Sub
    Private Sub ImPic_DblClick(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim K As String


        ' A right double click is ignored; any other adds the thumbnail's row to the print list.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then Exit Sub

        K = eventSender.Name.SubString(1)
        If IsNumeric(K) Then
            MoveSearchRow(StartCounter + CInt(K))
        Else
            MoveSearchRow(StartCounter + CInt(K.Substring(1, 1)))
        End If


    End Sub
    Private Sub Im_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        MoveSearchRow(LB.SelectedIndex)
    End Sub
    Private Sub ImPic_KeyDownEvent(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        'This code captures the exercise using the spacebar or the enter key.
        Dim S As String
        If eventArgs.KeyCode = 13 Or eventArgs.KeyCode = 32 Then
            S = eventSender.Name.SubString(1)

            If IsNumeric(S) Then
                MoveSearchRow(StartCounter + CInt(S))
            Else
                MoveSearchRow(StartCounter + CInt(S.Substring(1, 1)))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hides thumbnails and labels by Tag; a label from AddLabels is reached only once
    ''' PopulatePictures has given it TP as parent.
    ''' </summary>
    Private Sub PicturesClear()


        Dim CC As System.Windows.Forms.Control

        For Each CC In TP.Controls
            If CC.Tag = "ImPic" Or CC.Tag = "LPic" Then CC.Visible = False
        Next

    End Sub
    ''' <summary>
    ''' The label is created unparented; PopulatePictures sets its Parent, Tag and bounds. Adding a
    ''' key that already exists throws, so callers look the key up first.
    ''' </summary>
    Private Function AddLabels(ByVal Name As String) As Label
        Dim newPic As New Label


        LPic.Add((newPic), Name)

        Return newPic

    End Function
    ''' <summary>
    ''' Thumbnails start hidden with a FixedSingle border, which marks them unselected for
    ''' SelectPicture and PBView_Click. They share the tab's menu, so Menu must already exist.
    ''' </summary>
    Private Function AddPictures(ByVal Name As String) As Leadtools.WinForms.RasterImageViewer
        Dim newPic As New Leadtools.WinForms.RasterImageViewer

        AddHandler newPic.Click, AddressOf ImPic_ClickEvent
        AddHandler newPic.MouseDown, AddressOf ImPic_MouseDown
        AddHandler newPic.DoubleClick, AddressOf ImPic_DblClick
        AddHandler newPic.KeyDown, AddressOf ImPic_KeyDownEvent
        AddHandler newPic.GiveFeedback, AddressOf LB_GiveFeedback

        newPic.Parent = TP
        newPic.Tag = "ImPic"
        newPic.Name = Name
        newPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        newPic.Visible = False
        newPic.AutoScroll = False
        newPic.SizeMode = Leadtools.RasterPaintSizeMode.FitAlways
        newPic.ContextMenu = Menu
        newPic.InteractiveMode = RasterViewerInteractiveMode.None
        ImPic.Add((newPic), Name)
        Return newPic
    End Function
    ''' <summary>
    ''' Lays out one page of thumbnails starting at row Start and returns True when the rows ran
    ''' out, meaning no Next page. PicCount becomes the number of slots per page even when fewer
    ''' rows remain.
    ''' </summary>
    Public Function PopulatePictures(ByRef Start As Short) As Boolean
        Dim I As Short, PName As String, RPic As Leadtools.WinForms.RasterImageViewer
        Dim YN As Boolean

        PicturesClear()

        Dim Search As Boolean = IIf(SearchType = "N", True, False)
        Dim SPicNumber, I1 As Short
        Dim BR As Short = 1 'Border

        Dim TWidth As Short = TP.Width
        Dim TTop As Short, PH As Short, Margin As Short, ImHeight, ImWidth As Short, Countx, ImH, ImW, ImT, ImL, XCount As Short
        Dim ImLeft, PicHeight As Short
        Dim LH As Short
        Dim Lab1 As System.Windows.Forms.Label

        ' The grid starts below whichever is lower, the Next button or the criteria groups.
        TTop = IIf(PBNext.Top + PBNext.Height > CSearchGroups.Height, PBNext.Top + PBNext.Height + 1, CSearchGroups.Height + 1)
        PH = TP.Height - TTop - 1
        ' Cells are 115 pixels with names and 100 without. ImWidth holds the slots on a page,
        ' columns times rows, e.g. width 900 and height 400 with names: 3 rows of 7, so 21 slots.
        If Search Then
            SPicNumber = (PH \ 115)
            If SPicNumber < 1 Then SPicNumber = 1
            ImWidth = (TWidth \ 115) * SPicNumber
        Else
            SPicNumber = (PH \ 100)
            If SPicNumber < 1 Then SPicNumber = 1
            ImWidth = (TWidth \ 100) * SPicNumber
        End If
        PicCount = ImWidth
        If Search Then
            LH = 15
        Else
            LH = 0
        End If
        ' ImHeight is the row height less the 15-pixel name label; with the figures above 400 / 3
        ' - 15 gives 118. If seven square cells would not fit the width, the side is cut to width
        ' / columns.
        ImHeight = (PH / (SPicNumber) - LH)
        If ImHeight * (ImWidth / SPicNumber) > TWidth Then
            ImW = TWidth / (ImWidth / SPicNumber)
            ImHeight = ImW
        Else
            ImW = ImHeight
        End If
        ' Margin splits the spare width into columns + 1 gaps, e.g. (900 - 7 * 118) / 8 gives 9;
        ' XCount does the same for rows.
        Margin = (TWidth - ImW * (ImWidth / SPicNumber)) / ((ImWidth / SPicNumber) + 1)
        XCount = (PH - ((ImHeight * SPicNumber) + (LH * SPicNumber))) / (SPicNumber + 1)
        I = 0
        If DsExercises Is Nothing Then Exit Function
        DsExercises.MoveFirst()
        Do Until I = Start
            DsExercises.MoveNext()
            I = I + 1
        Loop


        'Let's populate the picture and name controls
        I = 0
        Countx = 0
        Do Until DsExercises.EOF Or I = ImWidth
            ImT = I - Countx * (ImWidth / SPicNumber)
            Try
                ' A slot missing from ImPic makes the lookup throw, and it is created instead.
                RPic = ImPic("A" & (I + (I1 * 100)))
            Catch ex As Exception
                RPic = AddPictures("A" & (I + (I1 * 100)))
            End Try

            If IsDBNull(DsExercises.Fields("Picture").Value) Then
                PicHeight = ImHeight
                ImH = ImW
                ImL = TTop + Countx * (ImHeight + LH) + XCount * (Countx + 1)
                ImLeft = ImT * ImW + Margin * (ImT + 1) + BR
            ElseIf DsExercises.Fields("Alignment").Value = "H" Then
                ImH = ImW
                PicHeight = ImW * 2.5 \ 4
                ImLeft = ImT * ImW + Margin * (ImT + 1) + BR
                ImL = TTop + Countx * (ImHeight + LH) + XCount * (Countx + 1) + (ImHeight - PicHeight) / 2
            ElseIf DsExercises.Fields("Alignment").Value = "V" Then
                PicHeight = ImHeight
                ImH = ImW * 2.5 \ 4
                ImL = TTop + Countx * (ImHeight + LH) + XCount * (Countx + 1)
                ImLeft = ImT * ImW + Margin * (ImT + 1) + (ImW - ImH) \ 2 + BR
            Else
                PicHeight = ImHeight
                ImH = ImW
                ImL = TTop + Countx * (ImHeight + LH) + XCount * (Countx + 1)
                ImLeft = ImT * ImW + Margin * (ImT + 1) + BR
            End If
            If NameType = "C" And PIC.DBLen(DsExercises.Fields("CommonName").Value) > 1 Then
                PName = DsExercises.Fields("CommonName").Value
            Else
                PName = DsExercises.Fields(0).Value
            End If

            With RPic
                .Height = PicHeight
                .Width = ImH
                .Top = ImL
                .Left = ImLeft
                ' With labels the name goes on the label's tooltip; without them it goes on the
                ' picture itself.
                If Search Then
                    TTip.SetToolTip(RPic, "")

                Else
                    TTip.SetToolTip(RPic, PName)
                End If

                If Not IsDBNull(DsExercises.Fields("Picture").Value) Then
                    ' A failed load is ignored and leaves the viewer visible.
                    Try
                        PIC.LoadPic(RPic, PicPath & DsExercises.Fields("Picture").Value & ".cmp")
                    Catch
                    End Try
                Else
                    .Image = Nothing
                End If

                .Visible = True
                .Refresh()

            End With

            If Search Then
                Try
                    Lab1 = LPic("A" & (I + (I1 * 100)))
                Catch ex As Exception
                    Lab1 = AddLabels("A" & (I + (I1 * 100)))
                End Try
                With Lab1
                    .Height = LH
                    .Width = (ImW + Margin) - 4
                    ' The label sits just below its picture's row, slightly wider than the cell
                    ' and shifted left by half a margin.
                    .Top = TTop + (ImHeight * (Countx + 1)) + XCount * (Countx + 1) + (LH * Countx)
                    .Left = ImT * ImW + (Margin * (ImT + 1)) - (Margin / 2) + 2 + BR
                    .Visible = True
                    .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                    .Parent = TP
                    .Text = PName
                    .Tag = "LPic"
                    .ForeColor = System.Drawing.Color.Black
                    TTip.SetToolTip(Lab1, PName)
                    .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0) ' set the Backgroundcolor
                End With
            End If

            DsExercises.MoveNext()
            I = I + 1
            If I Mod (ImWidth / SPicNumber) = 0 And I > 0 Then Countx = Countx + 1
        Loop
        If DsExercises.EOF Then
            YN = True
        Else
            YN = False
        End If
        ' Called without an argument to drop any selection mark left from before.
        SelectPicture()
        Return YN

    End Function
    'To select the chosen picture
    Public Sub SelectPicture(Optional ByRef ImPicHolder As Leadtools.WinForms.RasterImageViewer = Nothing)
        ' BorderStyle doubles as the selection state: 0 with a red frame drawn into the image
        ' means selected, 1 with a white frame means unselected. With no argument every selected
        ' visible thumbnail is unselected; with one, that thumbnail (matched by name) becomes
        ' selected and any other selected one is unselected.
        Dim CC As System.Windows.Forms.Control, im As Leadtools.WinForms.RasterImageViewer

        For Each CC In TP.Controls
            If CC.Tag = "ImPic" Then
                im = CC
                If ImPicHolder Is Nothing Then
                    If im.BorderStyle = 0 And im.Visible Then
                        im.BorderStyle = 1
                        Try

                            ' The frame is drawn into the loaded image's pixels, not onto the
                            ' control; a thumbnail without an image throws and the exception is
                            ' ignored.
                            Using cmpgraph As RasterImageGdiPlusGraphicsContainer = im.Image.CreateGdiPlusGraphics
                                Dim gr As System.Drawing.Graphics = cmpgraph.Graphics
                                gr.DrawRectangle(System.Drawing.Pens.White, 0, 0, im.Width - 1, im.Height - 1)
                            End Using
                        Catch
                        End Try

                    End If
                ElseIf CC.Name = ImPicHolder.Name Then       'it is the one you wanted to color in
                    im.BorderStyle = 0
                    Try
                        Using cmpgraph As RasterImageGdiPlusGraphicsContainer = im.Image.CreateGdiPlusGraphics
                            Dim gr As System.Drawing.Graphics
                            gr = cmpgraph.Graphics
                            gr.DrawRectangle(System.Drawing.Pens.Red, 0, 0, im.Width - 1, im.Height - 1)
                        End Using
                    Catch
                    End Try
                ElseIf im.BorderStyle = 0 Then
                    im.BorderStyle = 1
                    Try

                        Using cmpgraph As RasterImageGdiPlusGraphicsContainer = im.Image.CreateGdiPlusGraphics
                            Dim gr As System.Drawing.Graphics
                            gr = cmpgraph.Graphics
                            gr.DrawRectangle(System.Drawing.Pens.White, 0, 0, im.Width - 1, im.Height - 1)
                        End Using
                    Catch
                    End Try
                End If
            End If
        Next
    End Sub
    Private Sub PBNext_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        SelectPicture()
        ' E.g. PicCount 21 moves StartCounter from 0 to 21.
        StartCounter = StartCounter + PicCount
        If PopulatePictures(StartCounter) Then
            eventSender.Enabled = False
        End If
        PBPrev.Enabled = True
    End Sub

    Private Sub PBPrev_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        SelectPicture()
        StartCounter = StartCounter - PicCount
        ' Clamped at 0, so Prev from the first page reloads it.
        If StartCounter < 0 Then StartCounter = 0
        PopulatePictures(StartCounter)
        If StartCounter = 0 Then
            eventSender.Enabled = False
        End If
        PBNext.Enabled = True

    End Sub
    ''' <summary>
    ''' Resizes the page and relayouts every control for the new size, then reapplies the style and
    ''' redraws the current preview or thumbnail page.
    ''' </summary>
    Public Sub Resize(ByVal R As Rectangle) Implements ITab.Resize
        Dim Top As Integer, Left As Integer
        Dim W As Integer, H As Integer
        'H and W can be the size of the picture Top and Left are the topleft 
        'corners of the graphic
        Dim Dist As Integer = 1

        'Check to make sure tab has been initialized
        If Not Initialized Then Exit Sub

        TP.Size = R.Size

        CSearchGroups.Center(R.Width)

        Dist = (TP.Width - (TP.Width * 0.67) - 1 - 192) \ 2
        If Dist < 0 Then Dist = 0

        LB.Width = TP.Width * 0.67

        If TP.Width - LB.Width < 192 Then
            LB.Width = TP.Width - 192 - 2
        End If

        LB.Height = TP.Height - LB.Top - 2
        ' Narrow pages with box criteria move the buttons to the left edge, under the criteria
        ' groups over their own 204-pixel span, and push the list below them where they overlap.
        If TP.Width < 700 And CSearchGroups.BoxSearch Then
            PBSearch.Top = CSearchGroups.GetHeight(1, PBSearch.Width * 3 + 15) + 2
            PBSearch.Left = 10
            PBView.Top = PBSearch.Top
            PBView.Left = PBSearch.Left + PBSearch.Width + 1
            PBClear.Top = PBSearch.Top
            PBClear.Left = PBView.Left + PBView.Width + 1
            PBPrev.Top = PBSearch.Top + PBSearch.Height + 1
            PBPrev.Left = PBSearch.Left
            PBNext.Top = PBPrev.Top
            PBNext.Left = PBPrev.Left + PBPrev.Width + 1
            L.Top = PBSearch.Top + PBSearch.Height + 1
            L.Left = PBSearch.Left
            LB.Top = CSearchGroups.GetHeight(1, LB.Width + 1) + 2
            If PBSearch.Left < LB.Left + LB.Width And LB.Top < PBSearch.Top + PBSearch.Height Then LB.Top = PBSearch.Top + PBSearch.Height + 1
            LB.Height = TP.Height - LB.Top - 2

            W = TP.Width - LB.Left - LB.Width - 1
            H = TP.Height - (CSearchGroups.GetHeight(TP.Width - 192 - Dist, TP.Width - Dist) + 10)

            If H > W Then
                Top = CSearchGroups.GetHeight(TP.Width - 192 - Dist, TP.Width - Dist) + 2 + (H - W) \ 2
                Left = LB.Left + LB.Width + 1
                H = W
            Else
                Top = CSearchGroups.GetHeight(TP.Width - 192 - Dist, TP.Width - Dist) + 2
                Left = LB.Left + LB.Width + 1 + (W - H) \ 2
                W = H
            End If

        Else

            PBSearch.Top = CSearchGroups.GetHeight(TP.Width - 192 - Dist, TP.Width - Dist) + 2
            PBSearch.Left = TP.Width - 192 - Dist
            PBView.Top = PBSearch.Top
            PBView.Left = TP.Width - 128 - Dist
            PBClear.Top = PBSearch.Top
            PBClear.Left = TP.Width - 64 - Dist
            PBPrev.Top = PBSearch.Top + PBSearch.Height + 1
            PBPrev.Left = TP.Width - 192 - Dist
            PBNext.Top = PBPrev.Top
            PBNext.Left = TP.Width - 192 - Dist + 71
            L.Top = PBSearch.Top + PBSearch.Height + 1
            L.Left = PBSearch.Left
            If PBNext.Visible Then L.Left = PBNext.Left + PBNext.Width + 1
            LB.Top = CSearchGroups.GetHeight(1, LB.Width + 1) + 2
            'Resize the picture and holders
            W = TP.Width - LB.Left - LB.Width - 1
            ' The wide layout still uses the BTop computed in AddButtons for the preview square.
            H = TP.Height - (BTop + 39) - 1 - 20

            If H > W Then
                Top = BTop + 39 + (H - W) \ 2 + 20
                Left = LB.Left + LB.Width + 1
                H = W
            Else
                Top = BTop + 39 + 20
                Left = LB.Left + LB.Width + 1 + (W - H) \ 2
                W = H
            End If

        End If

        IM.Top = Top
        IM.Left = Left
        IM.Width = W
        IM.Height = H

        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        ' Keeps the placeholder above the preview in z-order.
        PHolder.BringToFront()

        ChangeSearchType(False, False)

        If LB.SelectedIndex > -1 And LB.Visible Then
            LBSearchSelect()
        ElseIf Not LB.Visible And PicCount > 0 Then
            ' Rebuilds the current page with the new geometry, keeping StartCounter.
            PopulatePictures(StartCounter)
        End If

    End Sub
    Public Function GetAcceptButton() As System.Windows.Forms.Button Implements ITab.GetAcceptButton
        ' Returns the button that runs Search.
        Return PBSearch
    End Function
    Public Sub LBFocus() Implements ITab.LBFocus
        LB.Focus()
    End Sub
    Private Sub DemoMessage()
        ' The purchase message is chosen by serial number; contact details come from the
        ' SupplierWeb and SupplierPhone registry values with built-in defaults.
        If Security.SerialNumber = "40A01" Or Security.SerialNumber = "50A01" Then
            MsgBox("You are unable to access the exercise because this module has not been purchased. This additional module may be purchased when you purchase Exercise Expert. Purchase online at " & GetReg("SupplierWeb", "www.supplier.example") & " or call " & GetReg("SupplierPhone", "(800) 555-0100") & ".", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf Security.SerialNumber = "40A04" Or Security.SerialNumber = "50A04" Then
            MsgBox("You are unable to access the exercise because this module has not been purchased. If you wish to purchase this module please contact ElteTo Systems, Inc. at " & GetReg("SupplierPhone", "(800) 555-0100") & ".", MsgBoxStyle.OkOnly, Security.Title)
        Else
            MsgBox("You are unable to access the exercise because this module has not been purchased. If you wish to purchase this module please write down your serial number, " & Security.SerialNumber & ", and purchase online at " & GetReg("SupplierWeb", "www.supplier.example") & " or call " & GetReg("SupplierPhone", "(800) 555-0100") & ".", MsgBoxStyle.OkOnly, Security.Title)
        End If
    End Sub

End Class
