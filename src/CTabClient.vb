' Builds and runs a client history tab. The constructor only adds an empty tab page to the given
' tab control. InitTab must then build the criteria, dates, drop-downs, buttons, tree, viewer and
' image list in a fixed order, because each Add step places its controls from ones built before
' it. Search fills the tree with one node per History row, tagged with its History_Key, and gives
' each node children tagged "code+counter|picture" for exercises or "P+counter|" for text items.
' Selecting a node shows pictures, and double-click, Enter, Space or drag-drop pass these tags to
' MoveSearchRow, which adds the items to FBase.LBSelect and Exercises.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

''' <summary>
''' The ITab members (InitTab, Resize, MoveSearchRow, RefreshMenu and the rest) are the entry points
''' from outside; all other work is done by handlers wired up in the Add methods.
''' </summary>
Public Class CTabClient
    Implements ITab

    ''' <summary>
    ''' Tab page owned by this object; every control below is added to it, and its width and height
    ''' drive the layout arithmetic in AddButtons, AddPic, TR_AfterSelect and Resize.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    ''' <summary>
    ''' Found list. A top-level node's Tag is a History_Key. A child's Tag is a one-character
    ''' exercise code plus counter, a bar and the picture name, e.g. "A12|abc1h". A text child's Tag
    ''' is "P", the text counter and a bar, e.g. "P5|".
    ''' </summary>
    Private TR As TreeView
    ''' <summary>
    ''' Shows a single child's picture; TR_AfterSelect sets its Tag to the child tag, a bar and the
    ''' parent History_Key, which IM_DoubleClick hands to MoveSearchRow.
    ''' </summary>
    Private IM As Leadtools.WinForms.RasterImageViewer
    ''' <summary>
    ''' Thumbnails of all children of the selected program; each item's Tag is the child tag, a bar
    ''' and the parent History_Key, e.g. "A12|abc1h|345" or "P5||345".
    ''' </summary>
    Private IMList As Leadtools.WinForms.RasterImageList
    ''' <summary>
    ''' Empty frame with the viewer's bounds, shown in the picture area whenever neither IM nor
    ''' IMList is visible.
    ''' </summary>
    Private PHolder As GroupBox
    ''' <summary>
    ''' Heading above the tree; AddTR and Resize place and size the tree from its left edge and
    ''' height.
    ''' </summary>
    Private L As Label
    Private G As GroupBox
    Private G2 As GroupBox
    Private RBDate As RadioButton
    Private RBClient As RadioButton
    Private RBStaff As RadioButton
    Private RBFree As RadioButton
    Private RBAll As RadioButton
    Private RBActive As RadioButton
    Private RBInActive As RadioButton
    Private PBSearch As Button
    Private PBReprint As Button
    Private PBDelete As Button
    Private PBClear As Button
    Private PBActivate As Button
    Private LStart As Label
    Private LEnd As Label
    Private EnStart As DateTimePicker
    Private EnEnd As DateTimePicker
    Private LClient As Label
    Private LStaff As Label
    Private LFree As Label
    Private CmClient As CComboBoxAutoComplete
    Private CmStaff As CComboBoxAutoComplete
    Private EnFree As TextBox
    ''' <summary>
    ''' Either "A" or "C". With "C", Search and MoveHistoryItem show CommonName when it is longer
    ''' than one character, otherwise Exercise_Description; MenuChange sets it from the FBase menu.
    ''' </summary>
    Private NameType As String
    ''' <summary>
    ''' History rows of the latest search, created once and reused; GetNodeText reads its current
    ''' row, so it only works while Search's loop sits on the row being added.
    ''' </summary>
    Private DsReport As CADORecordset
    ''' <summary>
    ''' Collection from the constructor or UpdateExercises; MoveHistoryItem adds topics and
    ''' exercises to it.
    ''' </summary>
    Private Exercises As CExercises
    ''' <summary>
    ''' Created first in InitTab; each Add method attaches text only when the "Bubble" setting is
    ''' "True", which is also its default.
    ''' </summary>
    Private TTip As ToolTip

    ''' <summary>
    ''' Set as the last step of InitTab; Resize returns early until then because the controls it
    ''' moves do not exist yet.
    ''' </summary>
    Private _initialized As Boolean = False
    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Return _initialized
        End Get
    End Property

    ''' <summary>
    ''' One context menu shared by TR, IM and IMList; AddMenu builds it before AddTR and AddPic
    ''' attach it.
    ''' </summary>
    Private Menu As ContextMenu
    Private ABBookmark As MenuItem
    Private ABView As MenuItem
    Private ABFavorite As MenuItem
    ''' <summary>
    ''' With the third menu layout, "Add to Favorites" gets a submenu: "All Users" at index 0, then
    ''' one entry per DsPractitioner row in recordset order. ABUser_Click maps an entry's Index back
    ''' by walking the same recordset, so that order must stay the same between building the menu
    ''' and the click. For example, Index 2 is the second practitioner row.
    ''' </summary>
    Private Sub AddMenu()

        Menu = New ContextMenu
        ' Popup runs before the menu appears, so the enabled states and the bookmark caption
        ' always match the item under the cursor or the tree's current selection.
        AddHandler Menu.Popup, AddressOf MMSelect_Popup

        'Add bookmark selection
        ABBookmark = New MenuItem("Bookmark")
        ' ABBookmark_Click reads this item's caption to decide between adding and removing the
        ' bookmark, so the caption set in the popup is the only record of the mode.
        AddHandler ABBookmark.Click, AddressOf ABBookmark_Click
        Menu.MenuItems.Add(ABBookmark)

        'Add items to the context menu
        If GetReg("Kindred", "False") = "True" Then

            'Add to favorites is kindred version
            ABFavorite = New MenuItem("Add to Favorites", AddressOf ABFavorite_Click)
            Menu.MenuItems.Add(ABFavorite)

        ElseIf GetReg("Physio", "False") = "True" Then

            'Add to favorites for physio version
            ABFavorite = New MenuItem("Add to Favorites", AddressOf ABFavorite_Click)
            Menu.MenuItems.Add(ABFavorite)
        Else

            'Create add to favorites button with sub-menu
            ABFavorite = New MenuItem("Add to Favorites")
            Menu.MenuItems.Add(ABFavorite)

            'Add users in sub-menu
            ABFavorite.MenuItems.Add("All Users", AddressOf ABUser_Click)
            ' Rewinds first so the submenu starts at the first practitioner wherever other code
            ' left the recordset.
            DsPractitioner.MoveFirst()
            Do Until DsPractitioner.EOF
                ABFavorite.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, AddressOf ABUser_Click)
                DsPractitioner.MoveNext()
            Loop

        End If

        ' Added last; it only forwards to PBView_Click, so it shows the same messages and dialog
        ' as a view request.
        ABView = New MenuItem("View/Edit")
        AddHandler ABView.Click, AddressOf ABViewEdit_Click
        Menu.MenuItems.Add(ABView)

    End Sub

    ''' <summary>
    ''' Runs as the menu opens on the tree, the viewer or the image list. SelectAll(False) clears
    ''' the image list first, so a selected item later always means the menu was opened on that
    ''' item. ABUser_Click, ABFavorite_Click and ABBookmark_Click rely on this to tell the two
    ''' sources apart.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As Object, ByVal e As System.EventArgs)

        ABBookmark.Text = "Bookmark"

        'Make sure all other images are de-selected
        IMList.SelectAll(False)

        ' sender is the ContextMenu, bound late under Option Strict Off. Only the image list gets
        ' a hit test; the viewer and the tree share the other branch, which checks the tree's
        ' selected node, the one whose picture the viewer shows.
        If sender.sourcecontrol.name = IMList.Name Then

            'List box is the source
            Dim P As Point
            ' The menu opens at the mouse, so the screen position is converted to list coordinates
            ' to find the item under the cursor.
            P = IMList.PointToClient(Control.MousePosition())
            Dim ITEM As Leadtools.WinForms.RasterImageListItem
            ITEM = IMList.HitTest(P.X, P.Y)
            ' Empty space or a text item (tag starting with "P") has no exercise row to view,
            ' bookmark or store, so all three items are disabled.
            If ITEM Is Nothing OrElse ITEM.Tag.substring(0, 1) = "P" Then
                ABView.Enabled = False
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
                Return
            End If

            ITEM.Selected = True
            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True

            'Get exercise code and counter
            Dim RS As New CADORecordset
            Dim T As String
            Dim Crit As String
            ' Takes the part before the first bar: "A12|abc1h|345" gives "A12", which is then
            ' split into code "A" and counter "12" for the lookup.
            T = ITEM.Tag.Substring(0, InStr(ITEM.Tag, "|") - 1)
            Crit = "Select Exercise_Description from Exercise Where Exercise_Counter = " _
              & T.Substring(1) & " and Exercise_Code = '" & T.Substring(0, 1) & "'"
            RS.Open(Crit, DB, "")
            If RS.EOF Then Exit Sub
            ' A leading "*" in the description is the bookmark mark that ABBookmark_Click adds and
            ' strips, so the caption flips to the remove form.
            If RS.Fields(0).value.substring(0, 1) = "*" Then _
            ABBookmark.Text = "Remove Bookmark"
            RS.Close()
        Else
            'TreeView is the source
            If TR.SelectedNode Is Nothing OrElse _
              InStr(TR.SelectedNode.Tag, "|") = 0 OrElse _
              TR.SelectedNode.Tag.substring(0, 1) = "P" Then

                ABView.Enabled = False
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
                Return
            End If

            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True

            'Removed bookmark text if needed
            If TR.SelectedNode.Text.Substring(0, 1) = "*" Then _
            ABBookmark.Text = "Remove Bookmark"
        End If

    End Sub

    ''' <summary>
    ''' Reads the exercise from the selected list item or, when none is selected, the tree node,
    ''' then inserts a Favorites row whose Practitioner_Code is 0 and whose UserId is the current
    ''' Windows account name.
    ''' </summary>
    Private Sub ABFavorite_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        'Add picture to selected users favorites

        'Get exercise code and counter and add it to favorites
        Dim T, C As String
        ' The list branch assumes the popup selected the item under the cursor; that holds because
        ' the popup returns early, with the items disabled, when there is none.
        If Menu.SourceControl.Name = IMList.Name Then

            'IMList is source
            Dim I As Leadtools.WinForms.RasterImageListItem
            I = IMList.SelectedItems.Item(0)
            T = I.Tag.Substring(0, InStr(I.Tag, "|") - 1)
        Else
            'Tree is source
            T = TR.SelectedNode.Tag.Substring(0, InStr(TR.SelectedNode.Tag, "|") - 1)
        End If

        'Make sure all other images are de-selected
        IMList.SelectAll(False)

        C = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code, UserId) "
        C = C & "Values (0, "
        C = C & T.Substring(1) & ", '"
        C = C & T.Substring(0, 1) & "', '"
        ' Builds, for tag "A12", values (0, 12, 'A', account name), with the account name passed
        ' through DBQuote.
        C = C & DBQuote(System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString) & "')"

        'Insert record
        Try
            DC.Execute(C)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores the exercise in Favorites for the practitioner whose submenu entry was clicked, or
    ''' with Practitioner_Code -1 for "All Users".
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        'Store selected picture in favorites for user selected
        Dim U As Integer = 0
        Dim I1 As Leadtools.WinForms.RasterImageListItem
        Dim ST As MenuItem = sender
        Dim T1 As String
        ' A selected list item means the menu was opened on the list, because the popup clears the
        ' selection otherwise; with no selection the tree's node is used.
        If IMList.SelectedItems.Count = 0 Then
            I1 = Nothing
        Else
            I1 = IMList.SelectedItems(0)
        End If

        'Get exercise info
        Dim Pos As Integer
        If I1 Is Nothing Then
            'Tree source
            Pos = InStr(TR.SelectedNode.Tag, "|")
            T1 = TR.SelectedNode.Tag.Substring(0, Pos - 1)
        Else
            'IMList Source
            Pos = InStr(I1.Tag, "|")
            T1 = I1.Tag.Substring(0, Pos - 1)
        End If

        'Break up exercise tag info
        Dim Ex As String = T1.Substring(0, 1)
        Dim Exer As Short = CInt(T1.Substring(1))

        'Get practitioner info
        If ST.Index = 0 Then
            ' Index 0 is "All Users", stored as -1. For other entries Pos is reused to hold the
            ' practitioner code.
            Pos = -1
        Else
            ' Walks to row Index-1: for Index 3 it moves first, then twice more, to the third row,
            ' matching the third name added after "All Users" in AddMenu.
            DsPractitioner.MoveFirst()
            U = 0
            Do Until U = ST.Index - 1
                DsPractitioner.MoveNext()
                U += 1
            Loop
            Pos = DsPractitioner.Fields("Practitioner_Code").value
        End If

        'Insert record
        Dim C As String
        ' Unlike ABFavorite_Click, this insert fills no UserId; the row is tied only to the
        ' practitioner code.
        C = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        C = C & "Values (" & Pos & ", "
        C = C & Exer.ToString & ", '"
        C = C & Ex & "')"

        Try
            DC.Execute(C)
        Catch ex2 As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds or removes the "*" prefix on both Exercise_Description and CommonName, as set by the
    ''' caption the popup chose, then calls Search so the tree shows the new names.
    ''' </summary>
    Private Sub ABBookmark_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        'Change exercise description to bookmark or remove bookmarks based
        'on what is currently displayed as the bookmark status

        Dim U As Integer = 0
        Dim RS As New CADORecordset
        Dim I1 As Leadtools.WinForms.RasterImageListItem
        Dim ST As MenuItem = sender
        ST = sender
        ' Same source rule as ABUser_Click: a selected list item wins, otherwise the tree's
        ' selected node.
        If IMList.SelectedItems.Count = 0 Then
            I1 = Nothing
        Else
            I1 = IMList.SelectedItems(0)
        End If

        'Get exercise info
        Dim Pos As Integer
        Dim T1 As String
        If I1 Is Nothing Then
            'Tree source
            Pos = InStr(TR.SelectedNode.Tag, "|")
            T1 = TR.SelectedNode.Tag.Substring(0, Pos - 1)
        Else
            'IMList Source
            Pos = InStr(I1.Tag, "|")
            T1 = I1.Tag.Substring(0, Pos - 1)
        End If

        'Break up exercise tag info
        Dim Ex As String = T1.Substring(0, 1)
        Dim Exer As Short = CInt(T1.Substring(1))
        Dim S As String

        ' Remove mode reads the stored values first, because the new description is computed here
        ' as the old one minus its first character, e.g. "*Squat" becomes "Squat".
        If ST.Text = "Remove Bookmark" Then

            'Get exercise description info
            S = "Select Exercise_Description, CommonName from Exercise where Exercise_Counter = " & _
                Exer.ToString & " and Exercise_Code = '" & Ex & "'"
            RS.Open(S, DB)
            If Not RS.EOF Then

                'Strip *
                S = "Update Exercise Set Exercise_Description = '"
                T1 = CStr(RS.Fields("Exercise_Description").value)
                T1 = T1.Substring(1)
                ' The description goes back quoted through DBQuote, while the CommonName value is
                ' handed to UnstarredSql, which returns the SQL fragment used for that column.
                S = S & DBQuote(T1) & "', CommonName = " & UnstarredSql(RS.Fields("CommonName").value)
                S = S & " where Exercise_Counter = " & Exer.ToString
                S = S & " and Exercise_Code = '" & Ex & "'"
            Else
                ' With no matching Exercise row nothing is updated and no search is run.
                Exit Sub
            End If
            RS.Close()
        Else
            'Get exercise description info
            S = "Update Exercise set Exercise_Description = '*' + Exercise_Description, "
            S = S & "CommonName = '*' + CommonName where "
            S = S & "Exercise_Counter = " & Exer.ToString
            ' Both modes restrict the update to the single exercise given by code and counter.
            S = S & " and Exercise_Code = '" & Ex & "'"
        End If

        'Execute command
        DC.Execute(S)

        'Re-Search
        Search()

    End Sub

    Private Sub ABViewEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Passing Me and Nothing is enough because PBView_Click reads only the tree and list
        ' selections, not its arguments.
        PBView_Click(Me, Nothing)
    End Sub

    Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
        ' Replaces the reference only; later MoveHistoryItem calls add to the new collection.
        Exercises = Exers
    End Sub

    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            Return TP.Name
        End Get
    End Property

    ''' <summary>
    ''' Brings the shared FBase menu, toolbar and checkboxes into this tab's state: the list-style
    ''' options are disabled and unchecked, Undo is disabled, the name-type options are enabled and
    ''' set from NameType, and the active drop-down is reloaded.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu

        'Make sure the menu is disabled
        FBase.CBList.Enabled = False
        FBase.CBPicNames.Enabled = False
        FBase.CBPics.Enabled = False
        FBase.CBList.Checked = False
        FBase.CBPicNames.Checked = False
        FBase.CBPics.Checked = False

        'Disable toolbar
        FBase.TBarMain.Buttons.Item(10).Enabled = False
        FBase.TBarMain.Buttons.Item(11).Enabled = False
        FBase.TBarMain.Buttons.Item(12).Enabled = False
        FBase.TBarMain.Buttons.Item(10).Pushed = False
        FBase.TBarMain.Buttons.Item(11).Pushed = False
        FBase.TBarMain.Buttons.Item(12).Pushed = False

        'Disable menu
        FBase.ABSearchList0.Enabled = False
        FBase.ABSearchList1.Enabled = False
        FBase.ABSearchList2.Enabled = False
        FBase.ABSearchList0.Checked = False
        FBase.ABSearchList1.Checked = False
        FBase.ABSearchList2.Checked = False

        'Handle name stuff
        FBase.CBAnatomical.Enabled = True
        FBase.CBCommon.Enabled = True

        'Disable Undo
        FBase.ABUndo.Enabled = False

        FBase._ABSearchName_0.Enabled = True
        FBase._ABSearchName_1.Enabled = True
        FBase.TBarMain.Buttons.Item(14).Enabled = True
        FBase.TBarMain.Buttons.Item(15).Enabled = True
        ' NameType "A" checks the first name option, CBAnatomical and toolbar button 14; any other
        ' value checks the alternates.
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

        ' Reloads only the combo in use, so history added since the tab last refreshed appears;
        ' Date and Free Text modes have no combo.
        If RBClient.Checked Then RefreshClient() _
        Else If RBStaff.Checked Then RefreshStaff()

    End Sub

    ''' <summary>
    ''' Only updates NameType; the tree keeps its names until the next Search, and later
    ''' MoveHistoryItem calls use the new choice.
    ''' </summary>
    Public Sub MenuChange() Implements ITab.MenuChange

        'Change the exercise names as necessary 
        If FBase._ABSearchName_0.Checked = True Then _
        NameType = "A" _
        Else NameType = "C"

    End Sub
    ''' <summary>
    ''' Both combos stay visible but disabled; they are shown again because RBFree_CheckedChanged
    ''' hides them.
    ''' </summary>
    Private Sub RBDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Show dates only

        'Turn off client/staff
        LClient.Enabled = False
        CmClient.Enabled = False
        LStaff.Enabled = False
        CmStaff.Enabled = False
        LFree.Visible = False
        EnFree.Visible = False

        'Show clients and staff
        LClient.Visible = True
        LStaff.Visible = True
        CmClient.Visible = True
        CmStaff.Visible = True

    End Sub

    ''' <summary>
    ''' Reloads the client list from the current date range before focusing, so only clients with
    ''' programs in range are offered.
    ''' </summary>
    Private Sub RBClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Show dates and clients
        LClient.Enabled = True
        CmClient.Enabled = True
        LStaff.Enabled = False
        CmStaff.Enabled = False
        LFree.Visible = False
        EnFree.Visible = False

        'Show clients and staff
        LClient.Visible = True
        LStaff.Visible = True
        CmClient.Visible = True
        CmStaff.Visible = True

        RefreshClient()
        CmClient.Focus()
    End Sub

    ''' <summary>
    ''' Enables only the staff combo and reloads the staff list, which RefreshStaff builds from all
    ''' history regardless of dates.
    ''' </summary>
    Private Sub RBStaff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Show dates and staff

        LClient.Enabled = False
        CmClient.Enabled = False
        LStaff.Enabled = True
        CmStaff.Enabled = True
        LFree.Visible = False
        EnFree.Visible = False

        'Show clients and staff
        LClient.Visible = True
        LStaff.Visible = True
        CmClient.Visible = True
        CmStaff.Visible = True

        RefreshStaff()
        CmStaff.Focus()

    End Sub

    ''' <summary>
    ''' LFree and EnFree sit on the client row, since AddDropDowns gives LFree the top of LClient,
    ''' so the combos are hidden to keep the controls from overlapping.
    ''' </summary>
    Private Sub RBFree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Show dates and free text
        LFree.Visible = True
        EnFree.Visible = True
        LClient.Visible = False
        LStaff.Visible = False
        CmClient.Visible = False
        CmStaff.Visible = False

        EnFree.Focus()

    End Sub

    ''' <summary>
    ''' Stacks each radio button below the previous one (Top plus 17 plus 1), at 14, 32, 50 and 68
    ''' within the 87-pixel box; G2 starts at Left 162. The status buttons get no handlers, because
    ''' Search reads them directly; "Active" starts checked, so the first search leaves out inactive
    ''' programs.
    ''' </summary>
    Private Sub AddGroup()

        G = New GroupBox
        G.Name = "GCriteria"
        G.Text = "Program Search Criteria:"
        G.Left = 1
        G.Top = 1
        G.Width = 160
        G.Height = 87
        G.ForeColor = Color.Black

        RBDate = New RadioButton
        RBDate.Name = "RBDate"
        RBDate.Text = "Date Range"
        ' Set before AddHandler, so the handler does not run here while LClient and the other
        ' controls from AddDropDowns do not yet exist.
        RBDate.Checked = True
        RBDate.Left = 5
        RBDate.Top = 14
        RBDate.Width = 140
        RBDate.Height = 17
        RBDate.ForeColor = Color.Black
        AddHandler RBDate.CheckedChanged, AddressOf RBDate_CheckedChanged
        G.Controls.Add(RBDate)

        RBClient = New RadioButton
        RBClient.Name = "RBClient"
        ' The doubled ampersand shows one "&" instead of marking a mnemonic key.
        RBClient.Text = "Date Range && Client"
        RBClient.Left = 5
        RBClient.Top = RBDate.Top + RBDate.Height + 1
        RBClient.Width = 140
        RBClient.Height = 17
        RBClient.ForeColor = Color.Black
        AddHandler RBClient.CheckedChanged, AddressOf RBClient_CheckedChanged
        G.Controls.Add(RBClient)

        RBStaff = New RadioButton
        RBStaff.Name = "RBStaff"
        RBStaff.Text = "Date Range && Staff"
        RBStaff.Left = 5
        RBStaff.Top = RBClient.Top + RBClient.Height + 1
        RBStaff.Width = 140
        RBStaff.Height = 17
        RBStaff.ForeColor = Color.Black
        AddHandler RBStaff.CheckedChanged, AddressOf RBStaff_CheckedChanged
        G.Controls.Add(RBStaff)

        RBFree = New RadioButton
        RBFree.Name = "RBFree"
        RBFree.Text = "Date Range && Free Text"
        RBFree.Left = 5
        RBFree.Top = RBStaff.Top + RBStaff.Height + 1
        RBFree.Width = 150
        RBFree.Height = 17
        RBFree.ForeColor = Color.Black
        AddHandler RBFree.CheckedChanged, AddressOf RBFree_CheckedChanged
        G.Controls.Add(RBFree)

        TP.Controls.Add(G)

        G2 = New GroupBox
        G2.Name = "GStatus"
        G2.Text = "Client Status:"
        G2.Left = G.Left + G.Width + 1
        G2.Top = 1
        G2.Width = 90
        G2.Height = 70
        G2.ForeColor = Color.Black

        RBAll = New RadioButton
        RBAll.Name = "RBAll"
        RBAll.Text = "All"
        ' "All" adds no Inactive condition in Search.
        RBAll.Checked = False
        RBAll.Left = 5
        RBAll.Top = 14
        RBAll.Width = 70
        RBAll.Height = 17
        RBAll.ForeColor = Color.Black
        G2.Controls.Add(RBAll)

        RBActive = New RadioButton
        RBActive.Name = "RBActive"
        RBActive.Text = "Active"
        RBActive.Left = 5
        RBActive.Top = RBAll.Top + RBAll.Height + 1
        RBActive.Width = 70
        RBActive.Height = 17
        RBActive.Checked = True
        RBActive.ForeColor = Color.Black
        G2.Controls.Add(RBActive)

        RBInActive = New RadioButton
        RBInActive.Name = "RBInactive"
        RBInActive.Text = "Inactive"
        RBInActive.Left = 5
        RBInActive.Top = RBActive.Top + RBActive.Height + 1
        RBInActive.Width = 70
        RBInActive.Height = 17
        RBInActive.ForeColor = Color.Black
        G2.Controls.Add(RBInActive)

        TP.Controls.Add(G2)

    End Sub

    Private Sub EnStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The client list depends on the date range, so it is rebuilt on each date change in
        ' client mode; the staff list does not depend on dates.
        If RBClient.Checked Then RefreshClient()
    End Sub

    Private Sub EnEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If RBClient.Checked Then RefreshClient()
    End Sub

    ''' <summary>
    ''' Places the start row at 1 + 87 + 4 = 92 and the end row at 92 + 17 + 4 = 113, with each
    ''' picker at Left 72, right of its 70-pixel label.
    ''' </summary>
    Private Sub AddDates()

        'Draws the date controls

        'Start Date
        LStart = New Label
        LStart.Name = "LStart"
        LStart.Text = "Start Date:"
        LStart.TextAlign = ContentAlignment.MiddleRight
        LStart.Top = G.Top + G.Height + 4
        LStart.Left = 1
        LStart.Width = 70
        LStart.Height = 17
        LStart.ForeColor = Color.Black
        TP.Controls.Add(LStart)

        EnStart = New DateTimePicker
        EnStart.Name = "EnStart"
        ' Starts one week before now; EnEnd keeps the picker's default, the current date and time.
        EnStart.Value = DateAdd(DateInterval.Day, -7, Now)
        EnStart.Top = LStart.Top
        EnStart.Left = LStart.Left + LStart.Width + 1
        EnStart.Width = 200
        EnStart.Height = 17
        AddHandler EnStart.ValueChanged, AddressOf EnStart_ValueChanged
        TP.Controls.Add(EnStart)

        LEnd = New Label
        LEnd.Name = "LEnd"
        LEnd.Text = "End Date:"
        LEnd.TextAlign = ContentAlignment.MiddleRight
        LEnd.Top = LStart.Top + LStart.Height + 4
        LEnd.Left = 1
        LEnd.Width = LStart.Width
        LEnd.Height = 17
        LEnd.ForeColor = Color.Black
        TP.Controls.Add(LEnd)

        EnEnd = New DateTimePicker
        EnEnd.Name = "EnEnd"
        EnEnd.Top = LEnd.Top
        EnEnd.Left = LEnd.Left + LEnd.Width + 1
        EnEnd.Width = 200
        EnEnd.Height = 17
        AddHandler EnEnd.ValueChanged, AddressOf EnEnd_ValueChanged
        TP.Controls.Add(EnEnd)

    End Sub

    ''' <summary>
    ''' Client row at 134 and staff row at 155, both disabled until their radio button is chosen. It
    ''' must follow AddDates because RefreshClient reads EnStart and EnEnd.
    ''' </summary>
    Private Sub AddDropDowns()

        Dim DS As New CADORecordset

        'Draw patient and staff drop-down boxes

        'Client
        LClient = New Label
        LClient.Name = "LClient"
        LClient.Text = "Client Name:"
        LClient.TextAlign = ContentAlignment.MiddleRight
        LClient.Top = LEnd.Top + LEnd.Height + 4
        LClient.Left = 1
        LClient.Width = LStart.Width
        LClient.Height = 17
        LClient.Enabled = False
        TP.Controls.Add(LClient)

        CmClient = New CComboBoxAutoComplete
        CmClient.Name = "CmClient"
        CmClient.Top = LClient.Top
        CmClient.Left = LClient.Left + LClient.Width + 1
        CmClient.Width = 200
        CmClient.Height = 17
        CmClient.Enabled = False
        TP.Controls.Add(CmClient)

        LStaff = New Label
        LStaff.Name = "LStaff"
        LStaff.Text = "Staff Name:"
        LStaff.TextAlign = ContentAlignment.MiddleRight
        LStaff.Top = LClient.Top + LClient.Height + 4
        LStaff.Left = 1
        LStaff.Width = LStart.Width
        LStaff.Height = 17
        LStaff.Enabled = False
        LStaff.ForeColor = Color.Black
        TP.Controls.Add(LStaff)

        CmStaff = New CComboBoxAutoComplete
        CmStaff.Name = "CmStaff"
        CmStaff.Top = LStaff.Top
        CmStaff.Left = LStaff.Left + LStaff.Width + 1
        CmStaff.Width = 200
        CmStaff.Height = 17
        CmStaff.Enabled = False
        ' Fills both lists now, so a user switching to client or staff mode sees entries at once.
        RefreshStaff()
        RefreshClient()
        TP.Controls.Add(CmStaff)

        LFree = New Label
        LFree.Name = "LFree"
        LFree.Text = "Free Text:"
        LFree.TextAlign = ContentAlignment.MiddleRight
        ' Shares the client row; RBFree_CheckedChanged hides the combos when these are shown.
        LFree.Top = LClient.Top
        LFree.Left = 1
        LFree.Width = LStart.Width
        LFree.Height = 17
        LFree.Visible = False
        LFree.ForeColor = Color.Black
        TP.Controls.Add(LFree)

        EnFree = New TextBox
        EnFree.Name = "EnFree"
        EnFree.Top = LFree.Top
        EnFree.Left = LFree.Left + LFree.Width + 1
        EnFree.Width = 200
        EnFree.Height = 17
        EnFree.Visible = False
        TP.Controls.Add(EnFree)
    End Sub
    ''' <summary>
    ''' Hides the viewer and the image list and shows the placeholder, so no picture from the
    ''' previous result stays on screen while the tree is rebuilt.
    ''' </summary>
    Private Sub PBSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        TR.Nodes.Clear()
        IM.Visible = False
        IMList.Visible = False
        PHolder.Visible = True
        L.Text = "Found List"
        Search()
    End Sub
    Public Sub Undo() Implements ITab.Undo

    End Sub
    ''' <summary>
    ''' Checking RBDate raises its handler when it was not already checked, which disables both
    ''' combos; PBActivate is disabled because the cleared tree has no selected program.
    ''' </summary>
    Public Sub Clear() Implements ITab.Clear
        TR.Nodes.Clear()
        RBDate.Checked = True
        IM.Visible = False
        IMList.Visible = False
        PHolder.Visible = True
        PBActivate.Enabled = False
        L.Text = "Found List"
    End Sub
    Private Sub PBClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Clear()
    End Sub
    ''' <summary>
    ''' Accepts only program nodes, whose tags are numeric History_Key values; child tags begin with
    ''' an exercise code or "P". The key loads the history into a new CExercises shown in a modal
    ''' FmPrint owned by FBase, which is disposed after closing.
    ''' </summary>
    Private Sub PBReprint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        'Reprint the selected client program

        Dim E As CExercises
        Dim F As FmPrint
        If TR.SelectedNode Is Nothing Then
            MsgBox("You must search and select a program first.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        'Make sure it's not a sub-level
        Dim T As String
        T = TR.SelectedNode.Tag
        If Not IsNumeric(T.Substring(0, 1)) Then
            MsgBox("Select a client program, not an exercise. Indivdual exercises may not be reprinted from this screen.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        E = New CExercises
        E.GetHistory(TR.SelectedNode.Tag)
        F = New FmPrint
        F.Exercises = E
        F.ShowDialog(FBase)
        F.Dispose()

    End Sub

    ''' <summary>
    ''' After a Yes confirmation, removes the rows with the selected History_Key from History,
    ''' History_Detail and Pyramids, writes an audit entry with the node text, and searches again.
    ''' Any runtime error jumps to L0, which shows the error and then ends the whole program.
    ''' </summary>
    Private Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        'Deletes the patient history information

        On Error GoTo L0
        If TR.SelectedNode Is Nothing Then
            MsgBox("You must select a client record before it may be deleted", vbOKOnly, Security.Title)
            Exit Sub
        End If

        'Make sure it's not a sub-level
        Dim Temp As String
        Temp = TR.SelectedNode.Tag
        If Not IsNumeric(Temp.Substring(0, 1)) Then
            MsgBox("You must select a client program, not an exercise. Indivdual exercises may not be deleted from this screen.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        ' Comparing with vbNo is the same test as MsgBoxResult.No, since both have the same value.
        If MsgBox("Are you sure you want to delete this client record?", MsgBoxStyle.YesNo, Security.Title) = vbNo Then Exit Sub

        'SQL command
        Temp = "Delete from History where History_Key = " & TR.SelectedNode.Tag
        DC.Execute(Temp)
        Temp = "Delete from History_Detail where History_Key = " & TR.SelectedNode.Tag
        DC.Execute(Temp)
        Temp = "Delete from Pyramids where History_Key = " & TR.SelectedNode.Tag
        DC.Execute(Temp)

        'Audit
        Audit.Add("Client History deleted for " & TR.SelectedNode.Text & ".")

        'Refresh
        Search()

        Exit Sub
L0:
        MsgBox("Error in Patient History Delete. Error - " & Str(Err.Number) & ": " & ErrorToString(), vbOKOnly, Security.Title)
        End

    End Sub
    ''' <summary>
    ''' The Tag set by SetButtonText chooses the direction. The subquery finds the Last_Name of the
    ''' selected program, so every History row with that name changes, not just this program. The
    ''' button is only enabled while a program node is selected, which keeps TR.SelectedNode.Tag a
    ''' History_Key here.
    ''' </summary>
    Private Sub PBActivate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'Activate the client
        Dim S As String

        'Query flags right now

        If PBActivate.Tag = "Activate" Then
            S = "Update History Set Inactive = False where Last_Name = (Select Last_Name from "
            S = S & "History where History_Key = " & TR.SelectedNode.Tag & ")"
        Else
            S = "Update History Set Inactive = True where Last_Name = (Select Last_Name from "
            S = S & "History where History_Key = " & TR.SelectedNode.Tag & ")"
        End If

        ' Search(True) follows because the changed programs may now fall outside the Active or
        ' Inactive filter; passing True suppresses the "No clients found" message when nothing is
        ' left.
        DC.Execute(S)

        'Refresh
        Search(True)
    End Sub

    ''' <summary>
    ''' Search sits at 155 + 17 + 10 = 182, and each 63 by 39 button is one row of 40 lower. When
    ''' the page is wider than 700, Delete moves beside Search (Left 65, Top 182), Activate beside
    ''' Reprint (Top 222), and Clear goes under Reprint at 262. Otherwise all five form one column
    ''' at 182, 222, 262, 302 and 342. Resize repeats the same layout.
    ''' </summary>
    Private Sub AddButtons()

        'Create and place on page
        PBSearch = New Button
        PBSearch.AccessibleDescription = "Search"
        PBSearch.BackColor = Color.Silver
        PBSearch.Name = "PBSearch"
        PBSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBSearch.Width = 63
        PBSearch.Height = 39
        PBSearch.Left = 1
        PBSearch.Top = CmStaff.Top + CmStaff.Height + 10
        PBSearch.Image = My.Resources.search_63x39
        AddHandler PBSearch.Click, AddressOf PBSearch_Click
        If GetReg("Bubble", "True") = "True" Then _
        TTip.SetToolTip(PBSearch, "Find the client history based upon the selected criteria")
        TP.Controls.Add(PBSearch)

        'Add Reprint
        PBReprint = New Button
        PBReprint.AccessibleDescription = "Reprint"
        PBReprint.BackColor = Color.Silver
        PBReprint.Name = "PBRePrint"
        PBReprint.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBReprint.Width = 63
        PBReprint.Height = 39
        PBReprint.Left = 1
        PBReprint.Top = PBSearch.Top + PBSearch.Height + 1
        PBReprint.Image = My.Resources.re_print_63x39
        AddHandler PBReprint.Click, AddressOf PBReprint_Click
        If GetReg("Bubble", "True") = "True" Then _
        TTip.SetToolTip(PBReprint, "Re-print the client exercise program")
        TP.Controls.Add(PBReprint)

        'Add Delete
        PBDelete = New Button
        PBDelete.AccessibleDescription = "Delete"
        PBDelete.BackColor = Color.Silver
        PBDelete.Name = "PBDelete"
        PBDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBDelete.Width = 63
        PBDelete.Height = 39
        PBDelete.Left = IIf(TP.Width > 700, PBSearch.Left + PBSearch.Width + 1, 1)
        PBDelete.Top = IIf(TP.Width > 700, PBSearch.Top, PBReprint.Top + PBReprint.Height + 1)
        PBDelete.Image = My.Resources.delete_63x39
        AddHandler PBDelete.Click, AddressOf PBDelete_Click
        If GetReg("Bubble", "True") = "True" Then _
        TTip.SetToolTip(PBDelete, "Delete the client history")
        TP.Controls.Add(PBDelete)

        'Add Activate
        PBActivate = New Button
        PBActivate.AccessibleDescription = "Activate"
        PBActivate.Name = "PBActivate"
        PBActivate.BackColor = Color.Silver
        PBActivate.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBActivate.Width = 63
        PBActivate.Height = 39
        PBActivate.Left = IIf(TP.Width > 700, PBDelete.Left, 1)
        PBActivate.Top = IIf(TP.Width > 700, PBReprint.Top, PBDelete.Top + PBDelete.Height + 1)
        PBActivate.Image = My.Resources.activate_63x39
        ' Stays disabled until TR_AfterSelect selects a program node and SetButtonText sets its
        ' image and Tag.
        PBActivate.Enabled = False
        AddHandler PBActivate.Click, AddressOf PBActivate_Click
        If GetReg("Bubble", "True") = "True" Then _
        TTip.SetToolTip(PBActivate, "Activate/De-Activate the selected client")

        TP.Controls.Add(PBActivate)

        PBClear = New Button
        PBClear.AccessibleDescription = "Clear"
        PBClear.Name = "PBClear"
        PBClear.BackColor = Color.Silver
        PBClear.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBClear.Width = 63
        PBClear.Height = 39
        PBClear.Left = 1
        PBClear.Top = PBActivate.Top + PBActivate.Height + 1
        PBClear.Image = My.Resources.clear_63x39
        AddHandler PBClear.Click, AddressOf PBClear_Click
        If GetReg("Bubble", "True") = "True" Then _
        TTip.SetToolTip(PBClear, "Clear the client history information")
        TP.Controls.Add(PBClear)

    End Sub

    ''' <summary>
    ''' Starts right of the client combo: 1 + 70 + 1 gives the combo's left of 72, plus 200 plus 1
    ''' gives 273, and the width is the rest of the page less 5. The tree and the picture area are
    ''' measured from this edge.
    ''' </summary>
    Private Sub AddLabel()

        'Add label
        L = New Label
        L.Name = "LFound"
        L.Left = CmClient.Left + CmClient.Width + 1
        L.Top = 1
        L.Width = TP.Width - L.Left - 5
        L.Height = 20
        L.Tag = "LFound"
        L.Text = "Found List"
        L.Visible = True
        L.ForeColor = Color.Black
        TP.Controls.Add(L)

    End Sub
    ''' <summary>
    ''' Puts the tree under the label, with the label's left edge and width, filling the page height
    ''' less the label; it needs Menu from AddMenu to exist already.
    ''' </summary>
    Private Sub AddTR()

        'Put the Treeview on the tabpage
        TR = New TreeView
        TR.Name = "TRClient"
        TR.Top = L.Top + L.Height + 1
        TR.Left = L.Left
        TR.BackColor = Color.Silver
        TR.Height = TP.Height - L.Height - 2
        TR.Width = L.Width
        TR.Tag = "TRProtocol"
        TR.ContextMenu = Menu
        TR.ForeColor = Color.Black
        AddHandler TR.AfterSelect, AddressOf TR_AfterSelect
        AddHandler TR.DoubleClick, AddressOf TR_DoubleClick
        AddHandler TR.KeyDown, AddressOf TR_KeyDown
        AddHandler TR.ItemDrag, AddressOf TR_ItemDrag
        AddHandler TR.GiveFeedback, AddressOf TR_GiveFeedback
        TP.Controls.Add(TR)

        If GetReg("Bubble", "True") = "True" Then _
        TTip.SetToolTip(TR, "Select the client program by double clicking on it or expand the client program by clicking on the plus. Individual exercises may be choosen by double clicking on the exercise")

    End Sub

    ''' <summary>
    ''' During a drag from the tree, PicCursor replaces the system drag cursors.
    ''' </summary>
    Private Sub TR_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        Cursor.Current = PicCursor
    End Sub

    ''' <summary>
    ''' Fits a square viewer between the button column and the tree: D is the free width, H the free
    ''' height, and the smaller one sets the side, with the square centred along the longer axis.
    ''' The local L holds the top and T the left, and L hides the label field inside this method.
    ''' </summary>
    Private Sub AddPic()

        'Draws the picture placeholer control

        Dim H, D, L, T As Integer

        'Add all in need of resizing                                          

        IM = New Leadtools.WinForms.RasterImageViewer

        'Try to maximize drawing area
        D = TR.Left - (PBDelete.Left + PBDelete.Width + 20)
        H = TP.Height - (CmStaff.Top + CmStaff.Height + 20)
        ' For example, TR.Left 273 and PBDelete at 65 give D = 273 - 148 = 125. A page 500 high
        ' gives H = 308, so the height limits nothing: top = 182 + (308 - 125) \ 2 = 273, left =
        ' 65 + 63 + 2 = 130, and the side is 125.
        If H > D Then
            'Height Limited
            L = PBSearch.Top + ((H - D) \ 2)
            T = PBActivate.Left + PBActivate.Width + 2
            H = D
        Else
            'Width limited
            L = PBSearch.Top
            T = PBActivate.Left + PBActivate.Width + ((D - H) \ 2)
            D = H
        End If

        'Initialize it
        IM.Tag = "ImView"
        IM.Visible = False
        IM.Top = L
        IM.Left = T
        IM.Width = D
        IM.Height = H
        IM.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        IM.SizeMode = Leadtools.RasterPaintSizeMode.FitAlways

        'Add it
        IM.ContextMenu = Menu
        AddHandler IM.DoubleClick, AddressOf IM_DoubleClick
        AddHandler IM.MouseDown, AddressOf IM_MouseDown
        AddHandler IM.GiveFeedback, AddressOf LB_GiveFeedback
        TP.Controls.Add(IM)

        ' Uses the viewer's bounds so the placeholder fills the same spot while the viewer is
        ' hidden.
        PHolder = New GroupBox
        PHolder.Tag = "PicHolder"
        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        PHolder.Visible = True
        TP.Controls.Add(PHolder)

        'Add the listbox

        IMList = New Leadtools.WinForms.RasterImageList
        IMList.Tag = "ImList"
        IMList.Name = "ImList"
        IMList.Visible = False
        IMList.Top = PBSearch.Top
        IMList.Left = IM.Left
        ' Each thumbnail is 57 by 57 with 2 pixels of spacing.
        IMList.ItemImageSize = New Size(57, 57)
        IMList.ItemSize = New Size(57, 57)
        ' The width is measured from the Search button's column; Resize later measures from
        ' PBDelete in the wide layout.
        IMList.Width = TR.Left - (PBSearch.Left + PBSearch.Width + 20)
        IMList.Height = TP.Height - (CmStaff.Top + CmStaff.Height + 20)
        IMList.ItemSpacingSize = New Size(2, 2)
        IMList.SelectionMode = Leadtools.WinForms.RasterImageListSelectionMode.Single
        ' The selected colours are set equal to the normal ones, so the selection made by the
        ' context menu popup is not visible to the user.
        IMList.ItemSelectedBackColor = IMList.ItemBackColor
        IMList.ItemSelectedForeColor = IMList.ItemForeColor
        IMList.ShowItemText = False
        IMList.ContextMenu = Menu
        AddHandler IMList.DoubleClick, AddressOf IMList_DoubleClick
        AddHandler IMList.MouseDown, AddressOf IMList_MouseDown
        AddHandler IMList.GiveFeedback, AddressOf LB_GiveFeedback
        TP.Controls.Add(IMList)

    End Sub

    ''' <summary>
    ''' Same custom cursor as the tree uses, for drags from the viewer and the image list.
    ''' </summary>
    Private Sub LB_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)

        e.UseDefaultCursors = False
        Cursor.Current = PicCursor

    End Sub

    ''' <summary>
    ''' A left press drags the tree's selected node tag, which is a child tag because the viewer is
    ''' only shown for a child. DoDragDrop returns only when the drag ends, and a second click is
    ''' then forwarded to IM_DoubleClick.
    ''' </summary>
    Private Sub IM_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'Initiates drag-drop
        If e.Button = Windows.Forms.MouseButtons.Left Then eventSender.DoDragDrop(TR.SelectedNode.Tag, DragDropEffects.Copy)
        If e.Clicks = 2 Then IM_DoubleClick(eventSender, e)

    End Sub
    ''' <summary>
    ''' IM.Tag carries the child tag plus the parent key, so MoveSearchRow can find the history key
    ''' without the tree.
    ''' </summary>
    Private Sub IM_DoubleClick(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'Move row to lower listbox
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        MoveSearchRow(IM.Tag)

    End Sub
    ''' <summary>
    ''' A press on empty space starts no drag; an item's full tag, with its parent key, is what gets
    ''' dragged.
    ''' </summary>
    Private Sub IMList_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim I As Leadtools.WinForms.RasterImageListItem
        If e.Button = Windows.Forms.MouseButtons.Left Then
            I = IMList.HitTest(e.X, e.Y)
            If I Is Nothing Then Exit Sub
            eventSender.DoDragDrop(I.Tag, DragDropEffects.Copy)
        End If
        If e.Clicks = 2 Then IMList_DoubleClick(eventSender, e)
    End Sub
    ''' <summary>
    ''' Double-clicking a thumbnail adds that single item through the same path as the viewer.
    ''' </summary>
    Private Sub IMList_DoubleClick(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim I As Leadtools.WinForms.RasterImageListItem
        If Not e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        I = IMList.HitTest(e.X, e.Y)
        If I Is Nothing Then Exit Sub
        MoveSearchRow(I.Tag)

    End Sub
    ''' <summary>
    ''' Shows the image list in place of the viewer and fills it with one thumbnail per child of the
    ''' given program node.
    ''' </summary>
    Private Sub PopulateHistoryPics(ByRef N As TreeNode)

        'Adds pictures to listbox

        Dim I As Short
        ' GetNodeCount(True) counts all descendants, but the children built by Search have none of
        ' their own, so this equals the number of direct children.
        Dim C As Short = N.GetNodeCount(True)
        Dim ITEM As Leadtools.WinForms.RasterImageListItem
        Dim T, T2 As String
        Dim MyImage As Leadtools.RasterImage
        Dim G As System.Drawing.Graphics
        Dim R As Leadtools.RasterImageGdiPlusGraphicsContainer
        Dim Rect As New Rectangle
        Dim F As Drawing.Font

        IM.Visible = False
        PHolder.Visible = False
        IMList.Visible = True

        IMList.Items.Clear()

        For I = 0 To C - 1
            'Segregate picture type (history vs exercise/physio mall)
            'and handle accordingly
            T = N.Nodes(I).Tag
            ' Text items have no picture file, so a white 57 by 57, 16-bit image is drawn with the
            ' description in 6-point Arial inside a 2-pixel margin, a 53 by 53 rectangle.
            If T.Substring(0, 1) = "P" Then

                'Create imagelist item object
                MyImage = New Leadtools.RasterImage(Leadtools.RasterMemoryFlags.Conventional, _
                  IMList.ItemSize.Width, IMList.ItemSize.Height, 16, Leadtools.RasterByteOrder.Bgr, Leadtools.RasterViewPerspective.BottomLeft, Nothing, IntPtr.Zero, 0)
                R = MyImage.CreateGdiPlusGraphics()

                'Get GDI graphics object
                G = R.Graphics
                'Create blank image with white background 
                G.FillRectangle(Brushes.White, 0, 0, IMList.ItemSize.Width, IMList.ItemSize.Height)

                'Bound the rectangle to 4 points less than total image
                Rect.X = 2
                Rect.Y = 2
                Rect.Width = IMList.ItemSize.Width - 4
                Rect.Height = IMList.ItemSize.Height - 4

                'Create font
                F = New Font("Arial", 6)

                'Draw the string
                G.DrawString(N.Nodes(I).Text, F, Brushes.Black, Rect)

                'Create new list item
                ITEM = New Leadtools.WinForms.RasterImageListItem(MyImage, 1, "")

                G.Dispose()
            Else
                'Create the list item 
                T2 = T.Substring(InStr(T, "|"))
                T2 = T2.ToUpper
                T2 = PicPath & T2 & ".cmp"

                With IMList
                    ITEM = New Leadtools.WinForms.RasterImageListItem(PIC.LoadPic(T2, .ItemSize), 1, "")
                End With
            End If

            'Add the tags
            ITEM.Tag = N.Nodes(I).Tag & "|" & N.Tag
            ITEM.Text = N.Tag

            'Add the item
            IMList.Items.Add(ITEM)
        Next I

    End Sub

    ''' <summary>
    ''' Only creates the tab page, sized to the tab control's display rectangle, and adds it;
    ''' controls are built later by InitTab.
    ''' </summary>
    Public Sub New(ByRef TB As CTabControlCustom, ByRef Exers As CExercises)

        MyBase.New()
        TP = New CTabControlCustom.custom_TabPage
        TP.TabForeColor = Color.Maroon()

        ' Set Exercises
        Exercises = Exers

        'Set the ID used in searches
        NameType = "A"

        'Add tabs
        TP.Name = "TPClientHistory"
        TP.Text = "Client History "
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        TP.BackColor = Color.Silver
        TB.TabPages.Add(TP)

    End Sub
    ''' <summary>
    ''' TTip and Menu come first because the Add methods use them. AddDates precedes AddDropDowns
    ''' for RefreshClient, AddButtons needs CmStaff, AddLabel needs CmClient, AddTR needs L, and
    ''' AddPic needs TR, PBDelete and PBActivate. _initialized is set only once everything exists.
    ''' </summary>
    Public Sub InitTab() Implements ITab.InitTab

        'Create tool tip
        TTip = New ToolTip
        AddMenu()

        'Add controls
        AddGroup()
        AddDates()
        AddDropDowns()
        AddButtons()
        AddLabel()
        AddTR()
        AddPic()
        _initialized = True
    End Sub
    
    ''' <summary>
    ''' Rebuilds the tree from the criteria; Deactivate only suppresses the message when nothing is
    ''' found.
    ''' </summary>
    Private Sub Search(Optional ByVal Deactivate As Boolean = False)
        'Perform patient history search

        Dim CritTitle As String
        Dim C2, T As String
        Dim N, M As TreeNode
        Dim DS As CADORecordset = Nothing
        Dim D1, D2 As Date
        Dim J As String = ""

        'Make sure all records are added to the new TreeView
        On Error GoTo L0

        ' Cleared before validation, so criteria that fail a check leave an empty tree and no
        ' search.
        TR.Nodes.Clear()
        PBActivate.Enabled = False

        'Quick search on head, then quick search on detail
        D1 = CDate(EnStart.Text)
        ' The pickers' text shows only the date, so both parsed values fall at midnight.
        D2 = CDate(EnEnd.Text)

        'First query gets all the client/dates we need
        CritTitle = "Searched for Client History between " & CStr(D1) & _
          " and " & CStr(D2) & " "

        ' GetNodeText reads columns by position (0 Last_Name, 1 Practitioner_Name, 2 Date), so
        ' these three must stay first and in this order.
        C2 = "Select Last_Name, Practitioner_Name, Date,"
        C2 = C2 & "[Language], Comment, ChartComment, GridStart, GridDays, "

        'Choose correct search string for access or SQL Server

        If IIf(GetReg("Matrix", "False") = "True", True, False) Or GetReg("SQLServer", "False") _
          = "True" Then
            ' When either registry flag is "True", dates are quoted with apostrophes; otherwise
            ' they are wrapped in "#". Both use US month/day/year text, and the end bound gets "
            ' 11:59:59 PM" so rows later on the end day are still included.
            C2 = C2 & "History_Key from History where Date >= '" & D1.ToString("MM/dd/yyyy", _
            System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat)
            C2 = C2 & "' and Date <= '" & D2.ToString("MM/dd/yyyy", _
            System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & " 11:59:59 PM' "
        Else
            C2 = C2 & "History_Key from History where Date >= #" & D1.ToString("MM/dd/yyyy", _
            System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat)
            C2 = C2 & "# and Date <= #" & D2.ToString("MM/dd/yyyy", _
            System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & " 11:59:59 PM# "
        End If

        'Check for a client
        If RBClient.Checked Then
            ' Client mode needs a non-blank name; RefreshClient clears the text when the name is
            ' not in the current date range, so this also catches a stale name.
            If Len(Trim(CmClient.Text)) < 1 Then
                'no client, or no clients exist
                Beep()
                MsgBox("You must select a valid client in order to view the history.  If no clients are in the list then there are no client programs for this date range.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If

            'Single client search
            C2 = C2 & " and Last_Name = '" & Trim(DBQuote(CmClient.Text)) & "' "

            'Audit
            CritTitle = CritTitle & "where Client Name = " & CmClient.Text

        End If

        'Check for staff
        If RBStaff.Checked Then
            If Len(Trim(CmStaff.Text)) < 1 Then
                Beep()
                MsgBox("You must select a valid staff member in order to view the history.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If

            'Create the critera for staff
            C2 = C2 & " and Practitioner_Name = '" & DBQuote(CmStaff.Text) & "'"

            'Audit
            CritTitle = CritTitle & "where Staff Name = " & CmStaff.Text

        End If

        'Check for Free Text
        If RBFree.Checked Then

            'Remove quotes
            EnFree.Text = DeQuote(EnFree.Text, True)

            ' DeQuote's result is written back to the box. LIKE '%text%' then matches any last
            ' name containing the text, e.g. "mit" finds "Smith".
            If Len(Trim(EnFree.Text)) < 1 Then
                Beep()
                MsgBox("You must enter text to view the history.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If

            'Create the critera for free text
            C2 = C2 & " and Last_Name like '%" & Trim(DBQuote(EnFree.Text)) & "%' "

            'Audit
            CritTitle = CritTitle & " and Client Name like *" & Trim(EnFree.Text) & "* "

        End If

        'Institute office code restriction
        If GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then _
        C2 = C2 & " and Office_Code in ('" & GetReg("Office", "MASTER") & "') "

        'Active/Inactive flag
        If RBActive.Checked Then _
        C2 = C2 & " and Inactive = False " Else _
        If RBInActive.Checked Then C2 = C2 & " and Inactive = True "

        ' Records the criteria sentence built above through Audit.Add.
        Audit.Add(CritTitle)

        C2 = C2 & " order by Date,Last_Name,Practitioner_Name"

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Created on the first search and reopened on later ones.
        If DsReport Is Nothing Then DsReport = New CADORecordset
        DsReport.Open(C2, DB)
        DsReport.MoveFirst()

        ' An empty result skips the loop; the message is left out when Deactivate is True.
        If DsReport.EOF AndAlso Not Deactivate Then _
        MsgBox("No clients found for this search criteria.", MsgBoxStyle.OkOnly, Security.Title)

        Do While Not DsReport.EOF

            'Add pract/client programs
            N = New TreeNode
            ' Each node gets a new Graphics from the tree, which GetNodeText disposes once it has
            ' measured the text.
            N.Text = GetNodeText(TR.CreateGraphics)
            N.Tag = CStr(DsReport.Fields("History_Key").Value)
            TR.Nodes.Add(N)

            'Add detail
            C2 = "Select Picture, Exercise_Description, Alignment, CommonName, Exercise.Exercise_Counter, "
            C2 = C2 & "Exercise.Exercise_Code, ProgramOrder from Picture, Exercise, History_Detail "
            C2 = C2 & "where Picture.Exercise_Counter = Exercise.Exercise_Counter and "
            C2 = C2 & "Picture.Exercise_Code = Exercise.Exercise_Code and "
            C2 = C2 & "History_Detail.Exercise_Counter = Exercise.Exercise_Counter and "
            C2 = C2 & "History_Detail.Exercise_Code = Exercise.Exercise_Code and Standard_Flag = False "
            C2 = C2 & "and Picture_Seq = 0 and History_Key = " & DsReport.Fields("History_Key").Value
            C2 = C2 & " order by ProgramOrder "

            If DS Is Nothing Then DS = New CADORecordset
            DS.Open(C2, DB)
            Do While Not DS.EOF
                'Sub node
                If IsDBNull(DS.Fields("CommonName").Value) Then J = "" Else J = DS.Fields("CommonName").Value
                If NameType = "C" And Len(J) > 1 Then _
                J = DS.Fields("CommonName").Value _
                Else J = DS.Fields("Exercise_Description").Value

                'Name search
                T = DS.Fields("Exercise_Code").Value & CStr(DS.Fields("Exercise_Counter").Value) _
                  & "|" & DS.Fields("Picture").Value
                M = New TreeNode(J)
                M.Tag = T
                N.Nodes.Add(M)
                DS.MoveNext()
            Loop
            DS.Close()

            'Add text
            C2 = "Select Standard_Text.Text_Counter, Standard_Text.Description,"
            C2 = C2 & " History_Detail.Standard_Flag FROM Standard_Text, History_Detail"
            C2 = C2 & " WHERE Standard_Text.Text_Counter = History_Detail.Exercise_Counter"
            C2 = C2 & " and History_Detail.Standard_Flag = -1 and"

            C2 = C2 & " History_Detail.History_Key = " & DsReport.Fields("History_Key").Value

            DS.Open(C2, DB)

            Do While Not DS.EOF
                ' A text tag ends with the bar and has no picture name, which TR_AfterSelect and
                ' the popup rely on.
                T = "P" & CStr(DS.Fields("Text_Counter").Value) & "|"
                M = New TreeNode(CStr(DS.Fields("Description").Value))
                M.Tag = T
                N.Nodes.Add(M)
                DS.MoveNext()
            Loop
            DS.Close()

            DsReport.MoveNext()
        Loop
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub
L0:
        ' Error 3021 gets a short message and returns; any other error shows its number and text,
        ' and End then stops the program.
        If Err.Number = 3021 Then
            MsgBox("No Records Found", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        MsgBox("Error in ReportSearch.  Error - " & Str(Err.Number) & ": " & ErrorToString(), vbOKOnly, Security.Title)
        End

    End Sub

    ''' <summary>
    ''' Lines up the columns in pixels using the tree's font: spaces are added until the text is at
    ''' least 150 wide, then the short date, then spaces to at least 250, then the staff name. A
    ''' name already past 150 still gets one space. It disposes G, so callers must pass one they no
    ''' longer need.
    ''' </summary>
    Private Function GetNodeText(ByRef G As Graphics) As String

        'Gets the node text

        'Line up text by adding spaces

        Dim SF As System.Drawing.StringFormat
        Dim P As System.Drawing.SizeF

        'Create trailing space to measure up to
        SF = New System.Drawing.StringFormat
        ' Without this flag the measured width ignores trailing spaces, so the padding would never
        ' change the width and the loops would not end.
        SF.FormatFlags = StringFormatFlags.MeasureTrailingSpaces

        'Client name first
        GetNodeText = DsReport.Fields(0).Value

        Do
            'Pad up to the date column
            GetNodeText = GetNodeText & " "
            ' For example, a name 30 pixels wide gets spaces one at a time until its measured
            ' width reaches 150.
            P = G.MeasureString(GetNodeText, TR.Font, 0, SF)


        Loop Until P.Width >= 150


        GetNodeText = GetNodeText & Format(DsReport.Fields(2).Value, "short date")

        Do
            'Move to staff name
            GetNodeText = GetNodeText & " "
            P = G.MeasureString(GetNodeText, TR.Font, 0, SF)
        Loop Until P.Width >= 250

        'Staff name last
        GetNodeText = GetNodeText + DsReport.Fields(1).Value

        G.Dispose()

    End Function
    ''' <summary>
    ''' S is the tag part before the first bar, "P5" or "A12". Location -1 appends to
    ''' FBase.LBSelect; any other value inserts at that index and selects it. HistoryKey is passed
    ''' to GetDBHistory.
    ''' </summary>
    Public Sub MoveHistoryItem(ByVal S As String, ByVal Location As Short, ByVal HistoryKey As Integer)

        'Takes the selected text and adds it to the exercise list after the specified
        'patient program has been expanded

        Dim DS As New CADORecordset
        Dim E As CExercise
        Dim C As String
        Dim J As String
        Dim TP As CTopic

        'Does it start with a "P"
        If S.Substring(0, 1) = "P" Then

            'Get text from the present picture text for this patient
            C = "Select Description, Text_Counter from Standard_Text Where "
            ' Text items: the Standard_Text row gives the list text and a new topic in Exercises,
            ' after which BuildPage(-1) rebuilds the picture page.
            C = C & "Text_Counter = " & S.Substring(1)
            DS.Open(C, DB)

            If Location = -1 Then
                FBase.LBSelect.Items.Add(DS.Fields("Description").Value)
                FBase.LBSelect.SelectedIndex = FBase.LBSelect.Items.Count - 1
            Else
                FBase.LBSelect.Items.Insert(CInt(Location), DS.Fields("Description").Value)
                FBase.LBSelect.SelectedIndex = CInt(Location)
            End If

            TP = Exercises.AddTopic(CShort(DS.Fields("Text_Counter").Value))
            TP.Description = DS.Fields("Description").Value

            'Reload picture page
            FBase.CPicSelect.BuildPage(-1)

        Else
            'Add exercise, this procedure will add it after the selected item
            'Does its descriptive text differ from the look-up text? Depends upon one of the
            'two query statements (client / staff), the default is to use this dataset

            C = "Select Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, "
            C = C & "CommonName, Alignment, "
            C = C & "Picture From Exercise, Picture where Exercise.Exercise_Counter = "
            C = C & "Picture.Exercise_Counter and Exercise.Exercise_Code = Picture.Exercise_Code and "
            C = C & "Exercise.Exercise_Code = '" & S.Substring(0, 1)
            C = C & "' and Exercise.Exercise_Counter = " & S.Substring(1)

            DS.Open(C, DB)

            'Might or might not have a common name
            If IsDBNull(DS.Fields("CommonName").Value) Then _
          J = "" _
            Else J = DS.Fields("CommonName").Value

            ' Same name rule as in Search: CommonName when NameType is "C" and it is longer than
            ' one character.
            If NameType = "C" And Len(J) > 1 Then
                If Location = -1 Then FBase.LBSelect.Items.Add(DS.Fields("CommonName").Value) _
                     Else FBase.LBSelect.Items.Insert(CInt(Location), DS.Fields("CommonName").Value)
            Else
                If Location = -1 Then FBase.LBSelect.Items.Add(DS.Fields("Exercise_Description").Value) _
                  Else FBase.LBSelect.Items.Insert(CInt(Location), DS.Fields("Exercise_Description").Value)
            End If

            'Expand the patient program info for a single exercise
            E = Exercises.AddExercise(CShort(DS.Fields("Exercise_Counter").Value), DS.Fields("Exercise_Code").Value, _
            IIf(NameType = "C", True, False), -1)
            E.Picture = DS.Fields("Picture").Value & ".cmp"
            E.Alignment = DS.Fields("Alignment").Value
            E.Exercise_Description = ""
            E.Sets = 0
            E.Repetitions = 0
            E.GetDBHistory(HistoryKey, "")

            'Check for a reset to the last item, or reset to the correct spot

            If Location = -1 Then _
            FBase.LBSelect.SelectedIndex = FBase.LBSelect.Items.Count - 1 _
            Else FBase.LBSelect.SelectedIndex = CInt(Location)

            'Reset selected picture tag
            FBase.CPicSelect.BuildPage(-1)

            ' Runs after the selection is set, rewriting FBase.LBSelect from the Exercises
            ' collection.
            Exercises.RepopulateLB(FBase.LBSelect)
        End If
        DS.Close()

        'Set the focus on the control we came from
        TR.Focus()
    End Sub
    ''' <summary>
    ''' A tag with a bar is one child. A tree child "A12|abc1h" has no second bar, so its key comes
    ''' from the selected node's parent. A list tag "A12|abc1h|345" has its second bar at position
    ''' 10, giving Substring(10) = "345". "P5||345" gives 4 and "345". A tag with no bar is a
    ''' History_Key.
    ''' </summary>
    Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow

        'Expand the program passed in Location into the lower window
        'There are two types here: the header records which are expandable and
        'the detail records which whose returns require adding all information 
        'passed in the tag field for proper use 

        Dim C As String
        Dim DS As New CADORecordset
        Dim P1 As Short
        Dim HistoryKey As Integer
        Dim T, Pic As String

        'Message to insert passed data to end or passed location 

        'Be careful, all start with text until after the |, then they have different content

        If Not InStr(S, "|") = 0 Then
            'Leadtools grabbed it and passed it in
            P1 = InStr(S, "|")
            T = S.Substring(0, P1 - 1)

            'Look for the next break
            P1 = InStr(P1 + 1, S, "|")
            'Parent is the one passed 
            If P1 = 0 Then _
            HistoryKey = TR.SelectedNode.Parent.Tag _
            Else HistoryKey = S.Substring(P1)

            'Move the history item
            MoveHistoryItem(T, Location, HistoryKey)
        Else
            'Drag-drop was used
            C = "Select Exercise_Code, Exercise_Counter, Standard_Flag "
            C = C & "from History_Detail where History_Key = " & S
            C = C & " order by ProgramOrder "
            DS.Open(C, DB)

            While Not DS.EOF
                If CBool(DS.Fields("Standard_Flag").Value) Then _
                  MoveHistoryItem("P" & CStr(DS.Fields("Exercise_Counter").Value), Location, CInt(S)) _
                  Else MoveHistoryItem(DS.Fields("Exercise_Code").Value & _
                  CStr(DS.Fields("Exercise_Counter").Value), Location, CInt(S))
                DS.MoveNext()
            End While
        End If

    End Sub
    ''' <summary>
    ''' A program node fills the image list and enables PBActivate. A child node sizes and shows the
    ''' viewer for its picture.
    ''' </summary>
    Private Sub TR_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

        'Set images according to selection
        Dim T As String
        Dim H, W As Integer

        'Assign selected picture to the place holder and deal with the selected button
        T = e.Node.Tag
        If InStr(T, "|") = 0 Then
            'Selecting parent, not children
            PopulateHistoryPics(e.Node)
            PBActivate.Enabled = True
            SetButtonText(T)
            Exit Sub
        Else
            PBActivate.Enabled = False
        End If

        'Add parent tag
        IM.Tag = T & "|" & e.Node.Parent.Tag

        'Draw a square maximum size of the picture holder
        W = TR.Left - PBDelete.Left - PBDelete.Width - 10
        H = TP.Height - PBSearch.Top - 10
        If W > H Then _
        W = H _
        Else H = W

        'Remove all but the letter and the number
        T = T.Substring(InStr(T, "|"))
        T = T.ToUpper
        ' Text children ("P5|") have nothing after the bar, so the placeholder is shown in place
        ' of a picture.
        If T = "" Then
            IMList.Visible = False
            IM.Visible = False
            PHolder.Visible = True
            Exit Sub
        End If

        'Vertical or horizontal -- changes placeholer position accordingly
        'vertical centering and horizontal centering use a very specific formula
        If Not InStr(T, "H") = 0 Then
            ' A name containing "H" anywhere is tested before "V" and drawn landscape at 0.625 of
            ' the width: W = 200 gives a height of 125.
            IM.Left = PBActivate.Left + PBActivate.Width + 5
            IM.Width = W
            IM.Height = IM.Width * 0.625
            IM.Top = PBSearch.Top + 5
        ElseIf Not InStr(T, "V") = 0 Then
            ' Portrait: height H, width 0.625 H, centred between the right edge of PBActivate and
            ' the tree. For example, 128 and 273 leave 145; H = 150 gives a width of 94 and a left
            ' of 128 + (145 - 94) \ 2 = 153.
            IM.Top = PBSearch.Top + 5
            IM.Height = H
            IM.Width = IM.Height * 0.625
            IM.Left = PBActivate.Left + PBActivate.Width + ((TR.Left - _
              (PBActivate.Left + PBActivate.Width)) - IM.Width) \ 2
        Else
            ' Any other name is drawn square at the full height.
            IM.Top = PBSearch.Top + 5
            IM.Height = H
            IM.Left = PBActivate.Left + PBActivate.Width + 5
            IM.Width = IM.Height
        End If

        'Load the picture
        Call PIC.LoadPic(IM, PicPath & T & ".cmp")

        IM.Visible = True
        PHolder.Visible = False
        IMList.Visible = False

    End Sub
    ''' <summary>
    ''' A program node adds the whole program; a child node adds that single item.
    ''' </summary>
    Private Sub TR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        'Expand the selected value 
        If TR.SelectedNode Is Nothing Then Exit Sub
        MoveSearchRow(TR.SelectedNode.Tag)

    End Sub
    ''' <summary>
    ''' Enter and Space add the selected node in the same way as a double-click.
    ''' </summary>
    Private Sub TR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        'Expand the selected value on keypress
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.Space
                If TR.SelectedNode Is Nothing Then Exit Sub
                MoveSearchRow(TR.SelectedNode.Tag)
        End Select

    End Sub
    ''' <summary>
    ''' The drop target receives the node's raw tag, either a History_Key or a child tag.
    ''' </summary>
    Private Sub TR_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)

        'Initiate drag-drop
        TR.DoDragDrop(e.Item.Tag, DragDropEffects.Copy)

    End Sub
    ''' <summary>
    ''' Finds the exercise and its history key from the tree node or, for a program node, from the
    ''' selected thumbnail, then opens FmView modally. If the dialog reports a delete, FBase's
    ''' selection and exercises are cleared and the search runs again.
    ''' </summary>
    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'View the exercise

        Dim EX As FmView
        Dim HistoryKey As Long
        Dim T, Temp As String
        Dim I As Leadtools.WinForms.RasterImageListItem

        'Get the tag of the current picture
        If TR.SelectedNode Is Nothing Then
            MsgBox("An exercise must be selected to view.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        'Don't allow viewing if anything other than exercise detail is selected
        T = TR.SelectedNode.Tag
        If T.Substring(0) = "P" Then
            MsgBox("An exercise must be selected to view.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        'Is the Exercise in the TR or the IM
        If InStr(T, "|") = 0 Then
            'Exercise in the IMList
            If IMList.SelectedItems.Count = 0 Then _
            I = Nothing _
            Else I = IMList.SelectedItems(0)

            If I Is Nothing Then
                MsgBox("An exercise must be selected to view.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            Else
                T = I.Tag
                'Get History key
                HistoryKey = InStr(T, "|")
                Temp = T.Substring(HistoryKey)
                HistoryKey = InStr(Temp, "|")
                HistoryKey = CInt(Temp.Substring(HistoryKey))
            End If
        Else
            'Exercise is in the TR
            HistoryKey = CInt(TR.SelectedNode.Parent.Tag)
        End If

        'Get the exercise identifier
        T = T.Substring(0, InStr(T, "|") - 1)

        'Show the Exercise --  Post a modal dialog - we pass the parent form to ensure we are 
        'shown on top of it

        EX = New FmView
        ' "A12" becomes counter "12", code "A", and the common-name flag from NameType;
        ' ForceSaveFlag is set on the dialog.
        EX.Exercise = New CExercise(T.Substring(1), T.Substring(0, 1), IIf(NameType = "C", True, False))
        EX.Exercise.GetDBHistory(HistoryKey, "")
        EX.ForceSaveFlag = True
        EX.ShowDialog()
        If EX.DeleteFlag Then
            'Refresh lists
            FBase.ClearSelect()
            FBase.Exercises.Clear()
            Search()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Repeats the AddButtons layout for the new size, using the 700 width threshold, then resizes
    ''' the page and the tree.
    ''' </summary>
    Public Sub Resize(ByVal R As Rectangle) Implements ITab.Resize

        'Pre-intialized ?
        If Not _initialized Then Exit Sub

        'Adjust vertical spacing
        If R.Width > 700 Then
            PBDelete.Top = PBSearch.Top
            PBDelete.Left = PBSearch.Left + PBSearch.Width + 1
            PBActivate.Top = PBReprint.Top
            PBActivate.Left = PBDelete.Left
            PBClear.Top = PBReprint.Top + PBReprint.Height + 1
            ' Only the wide layout moves the placeholder, below the Clear button.
            PHolder.Top = PBClear.Top + PBClear.Height + 1
            'Adjust horizontal spacing
            IMList.Top = PBSearch.Top
            ' In the wide layout the list starts right of the second button column; in the narrow
            ' one it starts right of the single column.
            IMList.Height = R.Height - (PBSearch.Top + 5)
            IMList.Width = TR.Left - (PBDelete.Left + PBDelete.Width + 1)
            IMList.Left = PBDelete.Left + PBDelete.Width + 1
        Else
            PBDelete.Top = PBReprint.Top + PBReprint.Height + 1
            PBDelete.Left = 1
            PBActivate.Top = PBDelete.Top + PBDelete.Height + 1
            PBActivate.Left = 1
            PBClear.Top = PBActivate.Top + PBActivate.Height + 1
            'Adjust horizontal spacing
            IMList.Top = PBSearch.Top
            IMList.Height = R.Height - (CmStaff.Top + CmStaff.Height + 20)
            IMList.Width = TR.Left - (PBSearch.Left + PBSearch.Width + 5)
            IMList.Left = PBSearch.Left + PBSearch.Width + 1
        End If

        TP.Size = R.Size
        TR.Height = TP.Height - L.Height - 2
        TR.Width = TP.Width - L.Left - 10
        ' Setting the same node again does not raise AfterSelect, so the selection is cleared and
        ' restored to make TR_AfterSelect fit the viewer to the new size.
        If Not TR.SelectedNode Is Nothing Then
            Dim T As TreeNode = TR.SelectedNode
            TR.SelectedNode = Nothing
            TR.SelectedNode = T
        End If
    End Sub
    Public Function GetAcceptButton() As System.Windows.Forms.Button Implements ITab.GetAcceptButton
        ' Returns PBSearch through the ITab contract.
        GetAcceptButton = PBSearch
    End Function
    Public Sub LBFocus() Implements ITab.LBFocus
        TR.Focus()
    End Sub
    ''' <summary>
    ''' S is a History_Key. An inactive program gets the activate image and Tag "Activate"; an
    ''' active one gets "Deactivate", which PBActivate_Click reads.
    ''' </summary>
    Private Sub SetButtonText(ByVal S As String)

        'Sets the text on the de-activate/activate button

        Dim RS As New CADORecordset
        Dim MyString As String = "Select InActive from History where History_Key = " & S

        RS.Open(MyString, DB)

        If RS.Fields("InActive").value Then
            PBActivate.Image = My.Resources.activate_63x39
            PBActivate.Tag = "Activate"
        Else
            PBActivate.Image = My.Resources.deactivate_63x39
            PBActivate.Tag = "Deactivate"
        End If

        RS.Close()

    End Sub
    ''' <summary>
    ''' Lists every distinct practitioner in History, with no date limit, sorted by name.
    ''' </summary>
    Private Sub RefreshStaff()

        Dim DS As New CADORecordset
        Dim C As String

        CmStaff.Items.Clear()
        
        'Get the staff list
        C = "Select distinct Practitioner_Name from History order by Practitioner_Name"
        DS.Open(C, DB)

        Do While Not DS.EOF
            CmStaff.Items.Add(DS.Fields(0).value)
            DS.MoveNext()
        Loop
        DS.Close()
    End Sub

    ''' <summary>
    ''' Uses the same date bounds as Search. The typed client text is kept only when it exactly
    ''' matches a name still in the new list; otherwise it is cleared.
    ''' </summary>
    Private Sub RefreshClient()

        'Rebuilds client drop-down from selected date range
        'Since programs are assigned to clients during the date
        'range of the program protocol, this prevents a huge
        'list of clients

        Dim DS As New CADORecordset
        Dim C As String
        Dim Found As Boolean = False
        ' Same choice as in Search: apostrophes when either registry flag is "True", "#"
        ' otherwise.
        Dim Q As String = IIf(GetReg("Matrix", "False") = "True" Or GetReg("SQLServer", "False") = "True", "'", "#")

        CmClient.Items.Clear()
        C = "Select Distinct Last_Name from History where Date >= " & Q
        C = C & EnStart.Value.ToString("MM/dd/yyyy", _
          System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & Q & " and Date <= " & Q
        C = C & EnEnd.Value.ToString("MM/dd/yyyy", _
          System.Globalization.CultureInfo.GetCultureInfo("en-US").DateTimeFormat) & " 11:59:59 PM" & Q & " "
        C = C & "order by Last_Name "
        DS.Open(C, DB)

        Do While Not DS.EOF
            CmClient.Items.Add(DS.Fields(0).Value)
            If DS.Fields(0).Value = CmClient.text Then Found = True
            DS.MoveNext()
        Loop
        DS.Close()
        If Found = False Then CmClient.text = ""
    End Sub
    Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType


    End Sub

End Class
