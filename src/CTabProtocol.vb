''' <summary>
''' Builds one tab page for finding protocols and adding their steps to the host form's selection.
''' The page shows results as a tree of protocols and their steps, previews steps as pictures, and
''' copies chosen steps into the host list. The constructor reads the tab's settings row and adds
''' the page. InitTab must then run, directly or through PopulateList, to create the search groups,
''' buttons, label, shared context menu, tree and picture controls in that order, because later
''' controls are placed from earlier ones. Search fills the tree from GetTabCriteria, tagging each
''' protocol node with code plus counter and each step with code, counter, a bar and its picture
''' name; selection, double-click, drag and the context menu all parse these tags. MoveProtocolRow
''' and MoveProtocolItem push steps into the shared CExercises collection and the host's LBSelect
''' list, while NameType decides whether anatomical or common names are used.
''' </summary>
Public Class CTabProtocol
    Implements ITab

    ''' <summary>
    ''' The tab page this class creates and adds to the host tab control in the constructor; every
    ''' control below is placed inside it and sized from its width and height.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    Private CSearchGroups As CSearchGroups
    Private IM As Leadtools.WinForms.RasterImageViewer
    Private IMList As Leadtools.WinForms.RasterImageList
    Private TR As TreeView
    Private PHolder As GroupBox
    Private L As Label
    Private PBSearch As Button
    Private PBClear As Button
    Private PBView As Button

    ''' <summary>
    ''' Recordset of protocol header rows from the last Search, created on first use and reopened on
    ''' each search.
    ''' </summary>
    Private DsProtocols As CADORecordset

    ''' <summary>
    ''' Either "A" or "C"; RefreshMenu checks the anatomical controls for "A" and the common
    ''' controls otherwise, and Search and MoveProtocolItem show CommonName only in "C" mode.
    ''' </summary>
    Private NameType As String
    Private TTip As ToolTip

    Private Exercises As CExercises
    ''' <summary>
    ''' Set by Clear and reset by Undo; RefreshMenu copies it to the host's Undo menu item.
    ''' </summary>
    Private UndoFlag As Boolean = False

    ''' <summary>
    ''' One context menu shared by the tree, the picture viewer and the thumbnail list;
    ''' MMSelect_Popup adjusts its items to whichever control opened it.
    ''' </summary>
    Private Menu As ContextMenu
    Private ABBookmark, ABView, ABFavorite As MenuItem
    ''' <summary>
    ''' True when the host tab control sits directly on FmBase; MenuChange and MoveProtocolItem
    ''' touch the global FBase only then.
    ''' </summary>
    Private ParentFBase As Boolean
    ''' <summary>
    ''' The host form, used late bound for its LBSelect list and ClearSelect method.
    ''' </summary>
    Private BForm As Object

    ''' <summary>
    ''' Set at the end of InitTab; Resize and PopulateList test it so no control is used before it
    ''' exists.
    ''' </summary>
    Private _initialized As Boolean = False

    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Return _initialized
        End Get
    End Property

    ''' <summary>
    ''' Builds the shared context menu. Outside the Kindred and Physio registry settings, "Add to
    ''' Favorites" gets a submenu whose index 0 is "All Users", followed by one item per
    ''' DsPractitioner row in recordset order; ABUser_Click relies on that exact order to map a
    ''' submenu index back to a practitioner.
    ''' </summary>
    Private Sub AddMenu()
        Menu = New ContextMenu()
        AddHandler Menu.Popup, AddressOf MMSelect_Popup

        ABBookmark = New MenuItem("Bookmark")
        AddHandler ABBookmark.Click, AddressOf ABBookmark_Click
        Menu.MenuItems.Add(ABBookmark)

        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            ABFavorite = New MenuItem("Add to Favorites", AddressOf ABFavorite_Click)
            Menu.MenuItems.Add(ABFavorite)
        Else
            ABFavorite = New MenuItem("Add to Favorites")
            Menu.MenuItems.Add(ABFavorite)
            ABFavorite.MenuItems.Add("All Users", AddressOf ABUser_Click)

            ' Rewinding first adds every practitioner once, wherever the shared recordset was
            ' left.
            DsPractitioner.MoveFirst()
            Do While DsPractitioner.EOF = False
                ABFavorite.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, AddressOf ABUser_Click)
                DsPractitioner.MoveNext()
            Loop
        End If

        ABView = New MenuItem("View/Edit")
        AddHandler ABView.Click, AddressOf ABViewEdit_Click
        Menu.MenuItems.Add(ABView)
    End Sub

    ''' <summary>
    ''' Runs just before the menu appears and sets each item from what is under the mouse. The
    ''' thumbnail selection is cleared every time and set again only for a list hit, so the click
    ''' handlers can tell from an empty selection that the menu came from the tree or the picture
    ''' viewer.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim RS As CADORecordset
        Dim Item As Leadtools.WinForms.RasterImageListItem
        Dim P As Point
        Dim SearchS, S As String

        ABBookmark.Text = "Bookmark"

        IMList.SelectAll(False)
        ' The list branch works from the thumbnail under the mouse; any other source uses the
        ' tree's selected node, which is also the step the viewer is showing.
        If sender.sourcecontrol.name = IMList.Name Then
            P = IMList.PointToClient(Control.MousePosition)
            Item = IMList.HitTest(P.X, P.Y)
            If Item Is Nothing Then
                ABView.Enabled = False
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
                Exit Sub
            End If
            Item.Selected = True

            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True

            ' Standard text rows can be viewed but not bookmarked or favourited.
            If Item.Tag.Substring(0, 1) = "P" Then
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
                Exit Sub
            End If

            RS = New CADORecordset

            ' For a tag such as "A57|ab12", InStr gives 4, so SearchS is "A57", which gives
            ' counter 57 and code "A" in the query.
            SearchS = Item.Tag.Substring(0, InStr(Item.Tag, "|") - 1)
            S = "Select Exercise_Description from Exercise Where Exercise_Counter = " _
                & SearchS.Substring(1) & " and Exercise_Code = '" & SearchS.Substring(0, 1) & "'"
            RS.Open(S, DB, "", False)
            If RS.EOF Then RS.Close() : Exit Sub

            ' ABBookmark_Click prefixes "*" to a bookmarked description, so the item is relabelled
            ' to offer removal.
            If RS.Fields(0).Value.substring(0, 1) = "*" Then ABBookmark.Text = "Remove Bookmark"

            RS.Close()
        Else
            ' Protocol nodes and standard text rows can be viewed but not bookmarked or
            ' favourited. With nothing selected, all three items are off.
            If TR.SelectedNode Is Nothing OrElse InStr(TR.SelectedNode.Tag, "|") = 0 OrElse TR.SelectedNode.Tag.Substring(0, 1) = "P" Then
                if tr.selectednode Is nothing then
                    ABView.Enabled = false
                else
                    ABView.Enabled = true
                end if
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
                Exit Sub
            End If
            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True
            ' The tree branch reads the star from the node's displayed text instead of querying
            ' the database.
            If TR.SelectedNode.Text.Substring(0, 1) = "*" Then ABBookmark.Text = "Remove Bookmark"
        End If
    End Sub

    ''' <summary>
    ''' Wired only under the Kindred and Physio settings: records the step as a favourite with
    ''' practitioner code 0 and the current Windows account name as UserId, with apostrophes doubled
    ''' for the SQL literal.
    ''' </summary>
    Private Sub ABFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Item As Leadtools.WinForms.RasterImageListItem
        Dim P As Point
        Dim S, SearchS As String

        ' The thumbnail selected when the menu opened is used.
        If Menu.SourceControl.Name = IMList.Name Then
            ' MMSelect_Popup selected this item when the menu opened from the list, so index 0
            ' exists here.
            Item = IMList.SelectedItems.Item(0)

            SearchS = Item.Tag.Substring(0, InStr(Item.Tag, "|") - 1)
        Else
            SearchS = TR.SelectedNode.Tag.Substring(0, InStr(TR.SelectedNode.Tag, "|") - 1)
        End If
        ' Clearing afterwards stops a leftover thumbnail selection from steering later menu
        ' actions to this item.
        IMList.SelectAll(False)

        S = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code, UserId) "
        S = S & "Values (0, " & SearchS.Substring(1) & ", '"
        S = S & SearchS.Substring(0, 1) & "', '" & System.Security.Principal.WindowsIdentity.GetCurrent().Name.ToString().Replace("'", "''") & "')"

        ' Any exception from the insert is caught and dropped without a message.
        Try
            DC.Execute(S)
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles each item of the favourites submenu. Index 0 ("All Users") stores practitioner -1.
    ''' Index n walks DsPractitioner from the first row n-1 times, so submenu item 3 stores the
    ''' third practitioner's code; this holds only while the recordset keeps the order AddMenu used.
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SearchS, S As String
        Dim Practitioner, I, Destination As Integer
        Dim ExerciseCounter As Short
        Dim Item As Leadtools.WinForms.RasterImageListItem

        Dim MI As MenuItem = CType(sender, MenuItem)

        ' An empty selection means the menu came from the tree or viewer, because MMSelect_Popup
        ' clears it for those sources.
        If IMList.SelectedItems.Count = 0 Then
            Item = Nothing
        Else
            Item = IMList.SelectedItems.Item(0)
        End If

        If Item Is Nothing Then
            Destination = InStr(TR.SelectedNode.Tag, "|")
            SearchS = TR.SelectedNode.Tag.Substring(0, Destination - 1)
        Else
            Destination = InStr(Item.Tag, "|")
            SearchS = Item.Tag.Substring(0, Destination - 1)
        End If
        S = SearchS.Substring(0, 1)
        ' The counter must fit in a Short, up to 32767; a larger number raises an overflow on
        ' conversion.
        ExerciseCounter = CInt(SearchS.Substring(1))

        If MI.Index = 0 Then
            Practitioner = -1
        Else
            DsPractitioner.MoveFirst()
            I = 0
            Do Until I = MI.Index - 1
                DsPractitioner.MoveNext()
                I = I + 1
            Loop

            Practitioner = DsPractitioner.Fields("Practitioner_Code").value
        End If

        SearchS = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        SearchS = SearchS & "Values (" & Practitioner & ", "
        SearchS = SearchS & ExerciseCounter.ToString & ", '"
        SearchS = SearchS & S & "')"
        Try
            DC.Execute(SearchS)
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the "*" marker on both name columns of the exercise. The direction comes from the
    ''' label MMSelect_Popup gave the item, and Search then rebuilds the tree so the new names show.
    ''' </summary>
    Private Sub ABBookmark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Item As Leadtools.WinForms.RasterImageListItem
        Dim I, Destination As Integer
        Dim S, S1, S2 As String
        Dim ExerciseCounter As Short
        Dim RS As New CADORecordset
        Dim MI As MenuItem = CType(sender, MenuItem)

        If IMList.SelectedItems.Count = 0 Then
            Item = Nothing
        Else
            Item = IMList.SelectedItems.Item(0)
        End If

        If Item Is Nothing Then
            Destination = InStr(TR.SelectedNode.Tag, "|")
            S = TR.SelectedNode.Tag.Substring(0, Destination - 1)
        Else
            Destination = InStr(Item.Tag, "|")
            S = Item.Tag.Substring(0, Destination - 1)
        End If
        S1 = S.Substring(0, 1)
        ExerciseCounter = CInt(S.Substring(1))

        ' Removal drops the first character of both Exercise_Description and CommonName. It relies
        ' on the add branch having prefixed both with "*"; a Null CommonName stays Null.
        If MI.Text = "Remove Bookmark" Then
            S = "Select Exercise_Description, CommonName from Exercise where Exercise_Counter = " & ExerciseCounter.ToString _
                & " and Exercise_Code = '" & S1 & "'"
            RS.Open(S, DB, "", False)
            If Not RS.EOF Then
                S = "Update Exercise Set Exercise_Description = '"
                S2 = RS.Fields("Exercise_Description").value
                S2 = S2.Substring(1)
                S = S & S2.Replace("'", "''") & "', CommonName = " & UnstarredSql(RS.Fields("CommonName").value)
                S = S & " where Exercise_Counter = " & ExerciseCounter.ToString
                S = S & " and Exercise_Code = '" & S1 & "'"
            Else
                RS.Close()
                Exit Sub
            End If
            RS.Close()
        Else
            S = "Update Exercise set Exercise_Description = '*' + Exercise_Description, "
            S = S & "CommonName = '*' + CommonName where "
            S = S & "Exercise_Counter = " & ExerciseCounter.ToString
            S = S & " and Exercise_Code = '" & S1 & "'"
        End If
        DC.Execute(S)

        ' Search rebuilds the tree from scratch, so the selected node and any thumbnails are gone
        ' after a toggle.
        Search()
    End Sub

    ''' <summary>
    ''' The menu's "View/Edit" behaves exactly like the View button.
    ''' </summary>
    Private Sub ABViewEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PBView_Click(Me, Nothing)
    End Sub

    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            Return TP.Name
        End Get
    End Property

    ''' <summary>
    ''' Replaces the collection that MoveProtocolItem adds steps to.
    ''' </summary>
    Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
        Exercises = Exers
    End Sub

    ''' <summary>
    ''' Syncs the host form's menus and toolbar to this tab. The list and picture display options
    ''' and the search-list choices are unchecked and disabled, along with toolbar buttons 10 to 12.
    ''' The two name-type choices and buttons 14 and 15 are enabled, and whichever matches NameType
    ''' is checked or pushed.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        FBase.ABUndo.Enabled = UndoFlag

        FBase.CBList.Enabled = False
        FBase.CBPicNames.Enabled = False
        FBase.CBPics.Enabled = False
        FBase.CBList.Checked = False
        FBase.CBPicNames.Checked = False
        FBase.CBPics.Checked = False
        FBase.TBarMain.Buttons(10).Enabled = False
        FBase.TBarMain.Buttons(10).Pushed = False
        FBase.TBarMain.Buttons(11).Enabled = False
        FBase.TBarMain.Buttons(11).Pushed = False
        FBase.TBarMain.Buttons(12).Enabled = False
        FBase.TBarMain.Buttons(12).Pushed = False
        FBase.ABSearchList0.Enabled = False
        FBase.ABSearchList1.Enabled = False
        FBase.ABSearchList2.Enabled = False
        FBase.ABSearchList0.Checked = False
        FBase.ABSearchList1.Checked = False
        FBase.ABSearchList2.Checked = False

        FBase.CBAnatomical.Enabled = True
        FBase.CBCommon.Enabled = True
        FBase.TBarMain.Buttons(14).Enabled = True
        FBase.TBarMain.Buttons(15).Enabled = True
        FBase._ABSearchName_0.Enabled = True
        FBase._ABSearchName_1.Enabled = True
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
    ''' Re-reads the name type: a tab hosted outside FmBase always uses "A", otherwise the choice
    ''' follows whether the host's first search-name item is checked.
    ''' </summary>
    Public Sub MenuChange() Implements ITab.MenuChange
        If ParentFBase = False Then
            NameType = "A"
            ChangeSearchType(False, False)
        Else
            If FBase._ABSearchName_0.Checked = True Then
                NameType = "A"
            Else
                NameType = "C"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the tree. Under 700 pixels wide, it sits below the search groups and 130 pixels from
    ''' the left, clear of the two 63-pixel button columns. Otherwise it sits right of the search
    ''' groups and below the found-list label. Resize later tells these layouts apart by TR.Top.
    ''' </summary>
    Private Sub AddTR(ByVal TabId As Short)
        TR = New TreeView
        TR.Name = "TRProtocol" & TabId
        If TP.Width < 700 Then
            TR.Top = Me.CSearchGroups.Height + 2
            TR.Left = 130
            TR.Height = TP.Height - TR.Top - 5
            TR.Width = TP.Width - TR.Left - 5
        Else
            TR.Top = L.Top + L.Height + 1
            TR.Left = Me.CSearchGroups.GetWidth + 2
            TR.Height = TP.Height - L.Height - 2
            TR.Width = TP.Width - Me.CSearchGroups.GetWidth - 12
        End If
        TR.BackColor = System.Drawing.Color.Silver
        TR.Tag = "TRProtocol"
        TR.ForeColor = System.Drawing.Color.Black
        ' The menu must already exist, so AddMenu runs before this in InitTab.
        TR.ContextMenu = Menu

        AddHandler TR.AfterSelect, AddressOf TR_AfterSelect

        AddHandler TR.DoubleClick, AddressOf TR_DoubleClick
        AddHandler TR.KeyDown, AddressOf TR_KeyDown
        AddHandler TR.ItemDrag, AddressOf TR_ItemDrag
        AddHandler TR.GiveFeedback, AddressOf TR_GiveFeedback

        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(TR, "Select the protocol by double clicking on it or expand the protocol by clicking on the plus. Individual exercises may be choosen by double clicking on the exercise")
        TP.Controls.Add(TR)
    End Sub

    ''' <summary>
    ''' Swaps in the shared PicCursor while a protocol or step is dragged out of the tree.
    ''' </summary>
    Private Sub TR_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        Cursor.Current = PicCursor
    End Sub


    ''' <summary>
    ''' After CSearchGroups.Undo, the flag is cleared, the search reruns with whatever criteria
    ''' remain, and the host menus refresh so Undo is disabled.
    ''' </summary>
    Public Sub Undo() Implements ITab.Undo
        CSearchGroups.Undo()

        UndoFlag = False
        Search()
        RefreshMenu()
    End Sub

    ''' <summary>
    ''' Empties criteria and results and enables Undo. Host menus are refreshed only if this page is
    ''' the selected tab of whichever host tab control (TBMain or TBMain2) is visible, so a hidden
    ''' tab does not overwrite another tab's menu state.
    ''' </summary>
    Public Sub Clear() Implements ITab.Clear
        CSearchGroups.ClearCriteria()

        TR.Nodes.Clear()
        IM.Visible = False
        IMList.Visible = False
        PHolder.Visible = True
        L.Text = "Found List"
        UndoFlag = True
        If FBase.TBMain.Visible = True Then
            If FBase.TBMain.SelectedTab.Name = TP.Name Then RefreshMenu()
        Else
            If FBase.TBMain2.SelectedTab.Name = TP.Name Then RefreshMenu()
        End If
    End Sub

    Private Sub PBClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Clear()
    End Sub

    ''' <summary>
    ''' Places three 63 by 39 image buttons just under the search groups: Search at left 1 and Clear
    ''' at left 65 on one row, and View at left 1 one row (40 pixels) lower. AddPic and
    ''' TR_AfterSelect position the pictures from these buttons, so this must run before them.
    ''' </summary>
    Private Sub AddButtons(ByVal TabId As Short)
        Dim B As New Button

        B.Name = "PBClear" & TabId
        B.AccessibleDescription = "Clear"
        B.BackColor = System.Drawing.Color.Silver
        B.ImageAlign = ContentAlignment.MiddleCenter
        B.Width = 63
        B.Height = 39
        B.Left = 65
        B.Top = Me.CSearchGroups.Height + 1
        B.Image = My.Resources.clear_63x39
        AddHandler B.Click, AddressOf PBClear_Click
        PBClear = B

        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBClear, "Clears the Found List and all Search Criteria")
        TP.Controls.Add(B)

        B = New Button
        B.AccessibleDescription = "View Edit"
        B.BackColor = System.Drawing.Color.Silver
        B.ImageAlign = ContentAlignment.MiddleCenter
        B.Name = "PBView" & TabId
        B.Width = 63
        B.Height = 39
        B.Left = 1
        B.Top = Me.CSearchGroups.Height + 40 + 1
        B.Image = My.Resources.view_edit_63x39
        PBView = B

        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBView, "View the selected protocol or exercise")
        AddHandler B.Click, AddressOf PBView_Click
        TP.Controls.Add(B)

        B = New Button
        B.AccessibleDescription = "Search"
        B.BackColor = System.Drawing.Color.Silver
        B.Name = "PBSearch" & TabId
        B.ImageAlign = ContentAlignment.MiddleCenter
        B.Width = 63
        B.Height = 39
        B.Left = 1
        B.Top = Me.CSearchGroups.Height + 1
        B.Image = My.Resources.search_63x39
        AddHandler B.Click, AddressOf PBSearch_Click
        TP.Controls.Add(B)
        PBSearch = B

        If GetReg("Bubble", "True") = "True" Then TTip.SetToolTip(PBSearch, "Find the protocols based upon the selected criteria")
    End Sub

    ''' <summary>
    ''' Sets up the single-picture viewer, a placeholder box with the same bounds, and the thumbnail
    ''' list. W2 is the width and W1 the height free for pictures. The viewer is made a square of
    ''' the smaller side, centred along the longer one, while H1 and H2 keep the full rectangle for
    ''' the thumbnail list.
    ''' </summary>
    Private Sub AddPic(ByVal TabId As Short)
        Dim W1, W2, H1, H2, ImLeft, ImTop As Integer
        Dim S As Size

        IM = New Leadtools.WinForms.RasterImageViewer

        If TP.Width < 700 Then
            W2 = 128
            W1 = TP.Height - (PBView.Top + PBView.Height + 1)
        Else
            W2 = Me.CSearchGroups.GetWidth - PBClear.Left - PBClear.Width - 40
            W1 = TP.Height - Me.CSearchGroups.Height - 40
        End If

        ' Saved before the squaring below overwrites W1 or W2.
        H1 = W2
        H2 = W1

        ' Take a narrow page 500 high with search groups 200 high: the View button ends at 280, so
        ' W1 is 219 and W2 is 128. W1 is larger, so the square is 128 wide with its top at 280 +
        ' 45 = 325.
        If W1 > W2 Then
            If TP.Width < 700 Then
                ImTop = PBView.Top + PBView.Height + (W1 - W2) \ 2
                ImLeft = 1
            Else
                ImTop = PBSearch.Top + (W1 - W2) \ 2
                ImLeft = PBClear.Left + PBClear.Width + 2
            End If

            W1 = W2
        Else
            If TP.Width < 700 Then
                ImTop = PBView.Top + PBView.Height + 1
                ImLeft = PBClear.Left + PBClear.Width + (W2 - W1) \ 2
            Else
                ImTop = PBSearch.Top
                ImLeft = PBClear.Left + PBClear.Width + (W2 - W1) \ 2
            End If

            W2 = W1
        End If

        IM.Tag = "ImView"
        IM.Visible = False
        IM.Top = ImTop
        IM.Left = ImLeft
        IM.Width = W2
        IM.Height = W1
        IM.SizeMode = Leadtools.RasterPaintSizeMode.FitAlways
        IM.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        IM.ContextMenu = Menu
        AddHandler IM.DoubleClick, AddressOf IM_DoubleClick
        AddHandler IM.MouseDown, AddressOf IM_MouseDown
        AddHandler IM.GiveFeedback, AddressOf LB_GiveFeedback

        TP.Controls.Add(IM)

        ' The group box fills the picture area whenever neither the viewer nor the list is
        ' showing, such as after Clear or for a node without steps.
        PHolder = New GroupBox
        PHolder.Tag = "PicHolder"
        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        PHolder.Visible = True
        TP.Controls.Add(PHolder)

        IMList = New Leadtools.WinForms.RasterImageList
        IMList.Tag = "ImList"
        IMList.Name = "ImList"
        IMList.Visible = False

        If TP.Width < 700 Then
            IMList.Top = PBView.Top + PBView.Height + 1
            IMList.Left = 1
            IMList.ItemImageSize = New Size(58, 58)
            IMList.ItemSize = New Size(58, 58)
        Else
            IMList.Top = PBClear.Top
            IMList.Left = PBClear.Left + PBClear.Width + 1
            IMList.ItemImageSize = New Size(68, 68)
            IMList.ItemSize = New Size(68, 68)
        End If

        IMList.Width = H1
        IMList.Height = H2
        IMList.ItemSpacingSize = New Size(2, 2)
        IMList.SelectionMode = Leadtools.WinForms.RasterImageListSelectionMode.Single

        ' Selected thumbnails keep the normal colours, so the selection the context menu relies on
        ' is not drawn.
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
    ''' The label spans from the right edge of the search groups to the page edge. It is added to
    ''' the page only when wider than 700, but it is always created because Clear, Search and Resize
    ''' still use it.
    ''' </summary>
    Private Sub AddLabel(ByVal TabId As Short)
        L = New Label
        L.Name = "LFound" & TabId
        L.Width = TP.Width - Me.CSearchGroups.GetWidth - 3
        L.Height = 20
        L.Top = 1
        L.ForeColor = System.Drawing.Color.Black
        L.Left = Me.CSearchGroups.GetWidth + 2
        L.Tag = "LFound"
        L.Text = "Found List"
        L.Visible = True
        L.ForeColor = System.Drawing.Color.Black

        If TP.Width > 700 Then TP.Controls.Add(L)
    End Sub

    ''' <summary>
    ''' Creates the tab page and reads its settings from the Tabs row for TabId. A negative TabId
    ''' gives the page name "TPProtocols", caption "Protocols" and name type "A"; otherwise name,
    ''' caption and default name type come from the row. Controls are built later, in InitTab.
    ''' </summary>
    Public Sub New(ByVal TabId As Short, ByRef TB As CTabControlCustom, ByRef Exers As CExercises)
        Dim RS As New CADORecordset

        TP = New CTabControlCustom.custom_TabPage

        TP.TabForeColor = Color.Maroon

        Exercises = Exers
        ' Whether the host is FmBase later decides if the global FBase is touched.
        If TB.Parent.Name = "FmBase" Then
            ParentFBase = True
        Else
            ParentFBase = False
        End If
        BForm = TB.Parent

        Dim S As String
        S = "Select Name, Criteria, Description, DropDownFlag, MusclesFlag, "
        S = S & "PictureFlag, ProtocolFlag, MusclesGroupFlag, DefaultNameType "
        S = S & "from Tabs where "
        S = S & "TabId = " & TabId

        RS.Open(S, DB, "", False)
        NameType = IIf(TabId < 0, "A", RS.Fields("DefaultNameType").Value)

        TP.Name = IIf(TabId < 0, "TPProtocols", "TP" & RS.Fields("Name").Value)
        TP.Text = IIf(TabId < 0, "Protocols", RS.Fields("Name").Value)
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        ' The tab id is kept as text in the page's Tag.
        TP.Tag = CStr(TabId)
        TP.BackColor = System.Drawing.Color.Silver
        TB.TabPages.Add(TP)
        _tabId = TabId
    End Sub
    Private _tabId As Short


    ''' <summary>
    ''' Builds the controls in a fixed order. The search groups come first because the buttons and
    ''' label are placed from their size. The menu comes before the tree and pictures that attach
    ''' it, and the buttons and label before the tree and pictures placed from them.
    ''' </summary>
    Public Sub InitTab() Implements ITab.InitTab
        TTip = New ToolTip

        CSearchGroups = New CSearchGroups(_tabId, TP, 1, 1, TP.Width, TP.Height)

        AddButtons(_tabId)
        AddLabel(_tabId)

        AddMenu()

        AddTR(_tabId)
        AddPic(_tabId)
        _initialized = True
    End Sub

    Public Function GetCriteria() As String
        Return Me.CSearchGroups.GetSearchCriteria()
    End Function

    ''' <summary>
    ''' Builds the protocol header query. It takes only rows with code "P" and adds the search-group
    ''' criteria when not blank. It also adds counter floors for programs "B", "E" and "T" and the
    ''' APTA setting, and name exclusions unless the Theraband setting is on or the program is "B".
    ''' Under the Kindred and Physio settings it adds an office filter. Rows are ordered by short
    ''' then full description, which becomes the tree order.
    ''' </summary>
    Private Function GetTabCriteria() As String
        Dim S, T As String

        S = "Select Exercise_Short_Description + ' - '+ "
        S += "Exercise_Description, Exercise_Counter,"
        S += "Exercise_Code from Exercise where "
        S += "Exercise_Code = 'P' "

        T = GetCriteria()
        If Len(Trim(T)) > 0 Then S = S & " and " & T & " "

        ' Both conditions can hold at once; each adds its own floor to the query.
        If Security.Program = "B" Or GetReg("APTA", "False") = "True" Then
            S += "and Exercise_Counter > 1216 "
        End If
        If Security.Program = "E" Or Security.Program = "T" Then
            S += "and Exercise_Counter > 1200 "
        End If

        If GetReg("Theraband", "False") = "False" And Security.Program <> "B" Then
            S += "and Exercise_Short_Description not like 'Thera-Band®%' "
            S += "and Exercise_Description not like 'Pro-Series%' "
            S += "and Exercise_Description not like 'Stability Trainer%' "
            S += "and Exercise_Description not like 'Balance Board%' "
            S += "and Exercise_Description not like 'Thera-Band®%' "
        End If

        If GetReg("Kindred", "False") = "True" Or (GetReg("Physio", "False") = "True") Then
            ' The office code from the registry has apostrophes doubled for the SQL literal, and
            ' "MASTER" rows are always included.
            S += "and Office_Code in ('MASTER', '" & GetReg("Office", "MASTER").Replace("'", "''") & "') "
        End If

        S += " order by Exercise_Short_Description, Exercise_Description"

        Return S
    End Function

    ''' <summary>
    ''' Rebuilds the tree from scratch: it hides the pictures, runs the header query, then runs a
    ''' second query for each protocol's steps. Each protocol node is tagged with code plus counter,
    ''' such as "P1234"; each step adds a bar and the picture name, for example "A57|ab12".
    ''' </summary>
    Private Sub Search()
        Dim S, T, U As String
        Dim Node, Nd As TreeNode
        Dim RS As New CADORecordset

        IM.Visible = False
        IMList.Visible = False
        PHolder.Visible = True
        Cursor.Current = Cursors.WaitCursor
        TR.Nodes.Clear()
        S = GetTabCriteria()
        If S = "" Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If DsProtocols Is Nothing Then DsProtocols = New CADORecordset

        DsProtocols.Open(S, DB, "", False)
        ' With no rows, the label loses its count and the loop below does not run, so the tree
        ' stays empty.
        If DsProtocols.EOF Then
            Beep()
            MsgBox("No protocols with this search criteria found.", , Security.Title)
            L.Text = "Found List:"
        Else
            If DsProtocols.RecordCount = 1 Then
                L.Text = "Found List: (1 Protocol)"
            Else
                L.Text = "Found List: (" & DsProtocols.RecordCount & " Protocols)"
            End If
        End If

        Do While DsProtocols.EOF = False
            U = DsProtocols.Fields("Exercise_Code").Value & CStr(DsProtocols.Fields("Exercise_Counter").Value)
            ' A header with a Null first column appears as "MISSING" so the node still has text.
            Node = New TreeNode(IIf(IsDBNull(DsProtocols.Fields(0).Value), "MISSING", DsProtocols.Fields(0).Value))

            Node.Tag = U
            TR.Nodes.Add(Node)

            ' The step query unions real exercises (Standard_Flag 0, joined to their first
            ' picture, Picture_Seq 0) with standard text rows (Standard_Flag non-zero). Standard
            ' text rows come back with code 'P', an empty picture and program 'M', and
            ' Exercise_Seq orders both kinds together.
            T = "Select Exercise_Description, CommonName, Exercise.Exercise_Counter, "
            T += "Exercise.Exercise_Code, Exercise_Seq, Picture, Alignment, Program "
            T += "from Exercise, Protocol, Picture where Exercise.Exercise_Counter = "
            T += "Protocol.Exercise_Counter and Exercise.Exercise_Code = "
            T += "Protocol.Exercise_Code and Picture.Exercise_Counter = "
            T += "Exercise.Exercise_Counter and Picture_Seq = 0 and Picture.Exercise_Code = "
            T += "Exercise.Exercise_Code and Standard_Flag = 0 and Protocol_Counter = "
            T += DsProtocols.Fields("Exercise_Counter").Value & " Union All "
            T += "Select Description, Description, Text_Counter, 'P', Exercise_Seq, '', '', 'M' "
            T += "from Protocol, Standard_Text where Text_Counter = Exercise_Counter and "
            T += "Standard_Flag <> 0 And Protocol_Counter = "
            T += DsProtocols.Fields("Exercise_Counter").Value & " order by Exercise_Seq"
            RS.Open(T, DB, "", False)

            Do While RS.EOF = False

                ' Column 7 is Program: "U" prefixes "Warm Up - " and "C" prefixes "Cool Down - "
                ' to the shown name.
                If RS.Fields(7).Value = "U" Then
                    S = "Warm Up - "
                ElseIf RS.Fields(7).Value = "C" Then
                    S = "Cool Down - "
                Else
                    S = ""
                End If

                ' Common names are used only in "C" mode and when DBLen of CommonName is over 1;
                ' otherwise the anatomical description is shown.
                If NameType = "C" And DBLen(RS.Fields(1).Value) > 1 Then
                    S = S + RS.Fields(1).Value
                Else
                    S = S + RS.Fields(0).Value
                End If

                ' A standard text step gets a tag ending in a bare bar, such as "P12|", because
                ' its picture is empty; other handlers recognise it by the leading "P" together
                ' with the bar.
                T = RS.Fields("Exercise_Code").Value & CStr(RS.Fields("Exercise_Counter").Value) & "|" & RS.Fields("Picture").Value
                Nd = New TreeNode(S)
                Nd.Tag = T
                Node.Nodes.Add(Nd)
                RS.MoveNext()
            Loop
            RS.Close()

            DsProtocols.MoveNext()
        Loop

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PBSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Search()
    End Sub

    ''' <summary>
    ''' Entry point through ITab for strings dropped on the host, passed unchanged to
    ''' MoveProtocolRow.
    ''' </summary>
    Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow
        MoveProtocolRow(S, Location)
    End Sub

    ''' <summary>
    ''' Adds one step to the host selection. S is code plus counter without the picture part; a
    ''' leading "P" means a standard text topic, anything else an exercise with its picture.
    ''' Location -1 appends, any other value inserts at that index, and either way the new row is
    ''' selected in LBSelect and kept parallel with the CExercises entry.
    ''' </summary>
    Private Sub MoveProtocolItem(ByVal S As String, ByVal Location As Short, ByVal ProtNum As Short)
        Dim RS As New CADORecordset
        Dim E As CExercise
        Dim T As String
        Dim o As CTopic

        If S.Substring(0, 1) = "P" Then
            T = "Select Description, Text_Counter from Standard_Text Where "
            T = T & "Text_Counter = " & S.Substring(1)
            RS.Open(T, DB, "", False)

            If Location = -1 Then
                BForm.LBSelect.Items.Add(RS.Fields("Description").Value)
                o = Exercises.AddTopic(RS.Fields("Text_Counter").Value)
                BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
            Else
                BForm.LBSelect.Items.Insert(Location, RS.Fields("Description").Value)
                o = Exercises.InsertTopic(RS.Fields("Text_Counter").Value, Location)
                BForm.LBSelect.SelectedIndex = Location
            End If

            o.Description = RS.Fields("Description").Value
        Else
            T = "Select Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, "
            T += "CommonName, Picture, Alignment "
            T = T & "From Exercise, Picture where Exercise.Exercise_Code = '" & S.Substring(0, 1)
            T = T & "' and Exercise.Exercise_Counter = " & S.Substring(1) & " and "
            T += "Exercise.Exercise_Counter = Picture.Exercise_Counter and "
            T += "Exercise.Exercise_Code = Picture.Exercise_Code "
            RS.Open(T, DB, "", False)

            If RS.EOF Then
                ' An exercise with no picture row is skipped, leaving the host list unchanged.
                Debug.WriteLine("Exercise not found in protocol.")
                RS.Close()
                Exit Sub
            End If

            If Location = -1 Then
                ' The boolean asks the collection for common names when NameType is "C".
                E = Exercises.AddExercise(RS.Fields("Exercise_Counter").Value, RS.Fields("Exercise_Code").Value, IIf(NameType = "A", False, True), ProtNum)
            Else
                E = Exercises.InsertExercise(RS.Fields("Exercise_Counter").Value, RS.Fields("Exercise_Code").Value, Location, IIf(NameType = "A", False, True), ProtNum)
            End If

            E.Picture = RS.Fields("Picture").Value & ".cmp"
            E.Alignment = RS.Fields("Alignment").Value
            ' Steps start with an empty description and zero sets and repetitions.
            E.Exercise_Description = ""
            E.Sets = 0
            E.Repetitions = 0

            If NameType = "C" And DBLen(RS.Fields("CommonName").Value) > 1 Then
                If Location = -1 Then
                    BForm.LBSelect.Items.Add(RS.Fields("CommonName").Value)
                    BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
                Else
                    BForm.LBSelect.Items.Insert(Location, RS.Fields("CommonName").Value)
                    BForm.LBSelect.SelectedIndex = Location
                End If
            Else
                If Location = -1 Then
                    BForm.LBSelect.Items.Add(RS.Fields("Exercise_Description").Value)
                    BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
                Else
                    BForm.LBSelect.Items.Insert(Location, RS.Fields("Exercise_Description").Value)
                    BForm.LBSelect.SelectedIndex = Location
                End If
            End If
        End If
        RS.Close()

        ' After each step, the host's picture page is rebuilt (only on FmBase) and CheckOrder is
        ' run against LBSelect. Focus then returns to the tree for further keyboard picks.
        If ParentFBase Then FBase.CPicSelect.BuildPage(-1)
        Exercises.CheckOrder(BForm.LBSelect)
        TR.Focus()
    End Sub

    ''' <summary>
    ''' Adds either one step or a whole protocol. A tag with a bar is one step, whose protocol
    ''' number comes from the selected node: the node itself if top level, else its parent, so
    ''' "P1234" yields 1234. A tag without a bar is a protocol, whose Protocol rows are added one at
    ''' a time in Exercise_Seq order.
    ''' </summary>
    Public Sub MoveProtocolRow(ByVal S As String, ByVal Location As Short)
        Dim RS As New CADORecordset
        Dim ProtNum As Short
        Dim P As String

        ' InStr returns a position, and any non-zero position counts as True.
        If InStr(S, "|") Then
            S = S.Substring(0, InStr(S, "|") - 1)
            If TR.SelectedNode.Parent Is Nothing Then
                ProtNum = CInt(TR.SelectedNode.Tag.Substring(1))
            Else
                ProtNum = CInt(TR.SelectedNode.Parent.Tag.Substring(1))
            End If
            MoveProtocolItem(S, Location, ProtNum)
        Else
            P = "Select Exercise_Code, Exercise_Counter, Standard_Flag, Exercise_Seq, Comment "
            P += "from Protocol where Protocol_Counter = " & S.Substring(1)
            P += " order by Exercise_Seq "
            RS.Open(P, DB, "", False)

            Do While RS.EOF = False
                If RS.Fields("Standard_Flag").Value Then
                    MoveProtocolItem("P" & RS.Fields("Exercise_Counter").Value, Location, S.Substring(1))
                Else
                    MoveProtocolItem(RS.Fields("Exercise_Code").Value & CStr(RS.Fields("Exercise_Counter").Value), Location, S.Substring(1))
                End If
                ' When inserting, the insert point moves down one each time so the steps keep
                ' their order; inserting at 3 puts them at 3, 4, 5 and so on.
                If Location <> -1 Then Location += 1
                ' Each non-empty Comment overwrites Exercises.Comment, so the last one in sequence
                ' order is kept.
                If Not IsDBNull(RS.Fields("Comment").Value) Then
                    If Len(RS.Fields("Comment").Value) > 0 Then
                        Exercises.Comment = RS.Fields("Comment").Value
                    End If
                End If
                RS.MoveNext()
            Loop
        End If
    End Sub

    Private Sub LB_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        Cursor.Current = PicCursor
    End Sub

    ''' <summary>
    ''' A left press starts a drag of the selected tree node's tag, which is the step the viewer
    ''' shows. DoDragDrop returns only when the drag ends, after which a double press is handled as
    ''' a double click.
    ''' </summary>
    Private Sub IM_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = MouseButtons.Left Then eventSender.DoDragDrop(TR.SelectedNode.Tag, DragDropEffects.Copy)

        If e.Clicks = 2 Then
            IM_DoubleClick(eventSender, e)
        End If
    End Sub

    ''' <summary>
    ''' TR_AfterSelect stored the step tag in IM.Tag and the protocol tag in IM.Text. So "A57|ab12"
    ''' with "P1234" appends step A57 under protocol 1234.
    ''' </summary>
    Private Sub IM_DoubleClick(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim S As String
        Dim ProtNum As Short

        If e.Button <> MouseButtons.Left Then Exit Sub
        S = IM.Tag.Substring(0, InStr(IM.Tag, "|") - 1)
        ProtNum = CInt(IM.Text.Substring(1))
        MoveProtocolItem(S, -1, ProtNum)
    End Sub


    ''' <summary>
    ''' A left press on a thumbnail drags that item's tag; pressing empty space returns at once,
    ''' skipping the double-click handling below.
    ''' </summary>
    Private Sub IMList_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Item As Leadtools.WinForms.RasterImageListItem

        If e.Button = MouseButtons.Left Then
            Item = IMList.HitTest(e.X, e.Y)
            If Item Is Nothing Then Exit Sub
            eventSender.DoDragDrop(Item.Tag, DragDropEffects.Copy)
        End If

        If e.Clicks = 2 Then
            IMList_DoubleClick(eventSender, e)
        End If
    End Sub

    ''' <summary>
    ''' Each thumbnail holds the step tag in Tag and the protocol tag in Text, both set by
    ''' PopulateProtocolPics, so the step is appended under that protocol's number.
    ''' </summary>
    Private Sub IMList_DoubleClick(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Item As Leadtools.WinForms.RasterImageListItem
        Dim ProtNum As Short
        Dim S As String

        If e.Button <> MouseButtons.Left Then Exit Sub

        Item = IMList.HitTest(e.X, e.Y)
        If Item Is Nothing Then Exit Sub

        S = Item.Tag.Substring(0, InStr(Item.Tag, "|") - 1)
        ProtNum = CInt(Item.Text.Substring(1))
        MoveProtocolItem(S, -1, ProtNum)
    End Sub

    ''' <summary>
    ''' Fills the thumbnail list with one item per child of the node, in tree order, and shows the
    ''' placeholder for a node without children. Standard text steps are drawn as their node text in
    ''' 6-point Arial on a white 16-bit image the size of a thumbnail. Exercises load their picture
    ''' file: PicPath, then the upper-cased picture name, then ".cmp".
    ''' </summary>
    Private Sub PopulateProtocolPics(ByRef N As TreeNode)
        Dim Num, I As Short
        Dim S As String
        ' Within this method TR is a local rectangle for the text layout and hides the tree field
        ' of the same name.
        Dim TR As Rectangle
        Dim F As Font
        Dim G As Drawing.Graphics
        Dim item As Leadtools.WinForms.RasterImageListItem
        Dim I1 As Leadtools.RasterImage
        Dim GDI As Leadtools.RasterImageGdiPlusGraphicsContainer


        ' Counting all descendants equals the direct child count here, because Search gives step
        ' nodes no children.
        Num = N.GetNodeCount(True)

        TR = New Rectangle
        If Num = 0 Then
            PHolder.Visible = True
            IMList.Visible = False
            IM.Visible = False
        Else
            IM.Visible = False
            PHolder.Visible = False
            IMList.Visible = True
            IMList.Items.Clear()
            For I = 0 To Num - 1
                S = N.Nodes(I).Tag

                If S.Substring(0, 1) = "P" Then
                    I1 = New Leadtools.RasterImage(
                            Leadtools.RasterMemoryFlags.Conventional,
                            IMList.ItemSize.Width,
                            IMList.ItemSize.Height,
                            16,
                            Leadtools.RasterByteOrder.Bgr,
                            Leadtools.RasterViewPerspective.BottomLeft,
                            Nothing,
                            IntPtr.Zero,
                            0)

                    GDI = I1.CreateGdiPlusGraphics()
                    G = GDI.Graphics
                    G.FillRectangle(Brushes.White, 0, 0, IMList.ItemSize.Width, IMList.ItemSize.Height)
                    ' Leaves a 2-pixel margin inside the thumbnail, so a 58 by 58 item gives a 54
                    ' by 54 text box.
                    TR.X = 2
                    TR.Y = 2
                    TR.Width = IMList.ItemSize.Width - 4
                    TR.Height = IMList.ItemSize.Height - 4

                    F = New Font("Arial", 6)
                    G.DrawString(N.Nodes(I).Text, F, Brushes.Black, TR)
                    item = New Leadtools.WinForms.RasterImageListItem(I1, 1, "")

                    G.Dispose()
                    F.Dispose()
                    GDI.Dispose()
                Else
                    ' InStr is 1-based, so a Substring from that value starts just after the bar:
                    ' "A57|ab12" gives "ab12".
                    S = S.Substring(InStr(S, "|"))
                    S = S.ToUpper
                    S = PicPath & S & ".cmp"
                    item = New Leadtools.WinForms.RasterImageListItem(PIC.LoadPic(S, IMList.ItemSize), 1, "")
                End If

                item.Tag = N.Nodes(I).Tag
                item.Text = N.Tag
                IMList.Items.Add(item)
            Next

        End If
    End Sub

    ''' <summary>
    ''' A protocol node or a standard text step goes to PopulateProtocolPics; an exercise step is
    ''' shown alone in the viewer, sized for the layout that TR.Top reveals (under 100 means wide).
    ''' The upper-cased picture name sets the shape, with "H" tested first. A name containing "H"
    ''' gets a landscape box 0.625 as high as it is wide, one containing "V" a portrait box 0.625 as
    ''' wide as it is high, and any other a square.
    ''' </summary>
    Private Sub TR_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim S As String
        Dim W1, W2 As Integer

        S = e.Node.Tag
        If InStr(S, "|") = 0 Or S.Substring(0, 1) = "P" Then

            PopulateProtocolPics(e.Node)

        Else

            ' In the wide layout, the width runs from the Clear button's right edge to the tree,
            ' less 10. With the tree at 402 that is 402 - 128 - 10 = 264, and an "H" picture gets
            ' 264 by 165.
            If TR.Top < 100 Then
                W1 = TR.Left - PBClear.Left - PBClear.Width - 10

                ' make sure that enough room - if not then must be shortened
                W2 = TP.Height - PBClear.Top - 5
                ' Both sizes take the smaller value, so the box fits either way.
                If W1 > W2 Then
                    W1 = W2
                Else
                    W2 = W1
                End If

                S = S.Substring(InStr(S, "|"))
                S = S.ToUpper

                If InStr(S, "H") Then
                    IM.Left = PBClear.Left + PBClear.Width + 5
                    IM.Width = W1
                    IM.Height = IM.Width * 0.625
                    IM.Top = PBSearch.Top + (TP.Height - PBSearch.Top - IM.Height) \ 2
                ElseIf InStr(S, "V") Then
                    IM.Top = PBSearch.Top
                    IM.Height = W2
                    IM.Width = IM.Height * 0.625
                    IM.Left = PBClear.Left + PBClear.Width + (TR.Left - (PBClear.Left + PBClear.Width) - IM.Width) \ 2
                Else
                    IM.Top = PBSearch.Top
                    IM.Height = W2
                    IM.Left = PBClear.Left + PBClear.Width + 5
                    IM.Width = IM.Height
                End If
            Else
                ' In the narrow layout, the space is the button column's width and the height
                ' below the View button, each less 5.
                W1 = PBClear.Left + PBClear.Width - 5
                W2 = TP.Height - (PBView.Top + PBView.Height) - 5
                If W1 > W2 Then
                    W1 = W2
                Else
                    W2 = W1
                End If

                S = S.Substring(InStr(S, "|"))
                S = S.ToUpper

                If InStr(S, "H") Then
                    IM.Left = 1
                    IM.Width = W1
                    IM.Height = IM.Width * 0.625
                    IM.Top = PBView.Top + PBView.Height + (TP.Height - PBView.Top - PBView.Height - IM.Height) \ 2
                ElseIf InStr(S, "V") Then
                    IM.Top = PBView.Top + PBView.Height + 1
                    IM.Height = W2
                    IM.Width = IM.Height * 0.625
                    IM.Left = (TR.Left - IM.Width) \ 2
                Else
                    IM.Top = PBView.Top + PBView.Height + 1
                    IM.Height = W2
                    IM.Left = 1
                    IM.Width = IM.Height
                End If
            End If

            ' Stored for IM_DoubleClick and for drags from the viewer; Parent exists because only
            ' step nodes reach this branch.
            IM.Tag = TR.SelectedNode.Tag
            IM.Text = TR.SelectedNode.Parent.Tag

            LoadPic(IM, PicPath & S & ".cmp")
            IM.Visible = True
            PHolder.Visible = False
            IMList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Double-click appends the selected protocol or step to the host list.
    ''' </summary>
    Private Sub TR_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TR.SelectedNode IsNot Nothing Then MoveProtocolRow(TR.SelectedNode.Tag, -1)
    End Sub

    ''' <summary>
    ''' Enter or Space acts the same as a double click.
    ''' </summary>
    Private Sub TR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Short

        I = e.KeyCode
        If (I = System.Windows.Forms.Keys.Enter Or I = System.Windows.Forms.Keys.Space) And TR.SelectedNode IsNot Nothing Then

            MoveProtocolRow(TR.SelectedNode.Tag, -1)
        End If
    End Sub

    ''' <summary>
    ''' Dragging a node carries its tag, so the drop target gets a whole protocol or one step in the
    ''' format MoveSearchRow accepts.
    ''' </summary>
    Private Sub TR_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs)
        TR.DoDragDrop(e.Item.Tag, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Opens the editor that matches the selection. With a protocol node selected, a selected
    ''' thumbnail redirects the view to that step, taking the protocol number from the node; with no
    ''' thumbnail the protocol itself opens. A standard text tag such as "P12|" opens FmPatEd with
    ''' "12", a bare protocol tag "P1234" opens FmProt1 with 1234, and anything else opens FmView on
    ''' the exercise.
    ''' </summary>
    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Exer As CExercise
        Dim ProtNum As Long
        Dim S As String
        Dim item As Leadtools.WinForms.RasterImageListItem
        Dim PView As FmPatEd
        Dim PTView As FmProt1
        Dim EView As FmView

        If TR.SelectedNode Is Nothing Then
            MsgBox("A protocol or exercise must be selected to view.", , Security.Title)
            Exit Sub
        End If

        S = TR.SelectedNode.Tag
        If InStr(S, "|") = 0 Then

            If IMList.SelectedItems.Count = 0 Then
                item = Nothing
            Else
                item = IMList.SelectedItems.Item(0)
            End If
            If item Is Nothing AndAlso TR.SelectedNode Is Nothing Then
                MsgBox("A protocol or exercise must be selected to view.", , Security.Title)
                Exit Sub
            End If

            If Not item Is Nothing Then
                S = TR.SelectedNode.Tag
                ProtNum = CInt(S.Substring(1))
                S = item.Tag
            Else
                S = TR.SelectedNode.Tag
            End If
        Else
            ProtNum = CInt(TR.SelectedNode.Parent.Tag.substring(1))
        End If

        ' The length InStr - 2 takes the digits between "P" and the bar: for "P12|" InStr is 4,
        ' giving Substring(1, 2).
        If S.Substring(0, 1) = "P" And InStr(S, "|") <> 0 Then
            PView = New FmPatEd
            PView.ViewStand = S.Substring(1, InStr(S, "|") - 2)
            PView.ShowDialog()
            PView.Dispose()

            FixFPU()
            ' The tree is rebuilt after the standard text or protocol editor closes; after the
            ' exercise viewer it is rebuilt only when the exercise was deleted, and the host
            ' selection is cleared too.
            Search()
        ElseIf S.Substring(0, 1) = "P" Then
            PTView = New FmProt1
            PTView.ProtNum = CShort(S.Substring(1))
            PTView.ShowDialog()
            Search()
        Else
            S = S.Substring(0, InStr(S, "|") - 1)
            EView = New FmView

            ' The viewer gets the step's counter and code, the name type and the protocol number,
            ' and is marked as protocol editing with saving forced.
            EView.Exercise = New CExercise(S.Substring(1), S.Substring(0, 1), IIf(NameType = "C", True, False))
            EView.Exercise.ProtNum = ProtNum
            EView.Exercise.GetFromDB(True)
            EView.IsProtocol = True

            EView.ForceSaveFlag = True
            EView.ShowDialog()

            If EView.DeleteFlag Then
                BForm.ClearSelect()
                Search()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resizes the page and stretches the tree and thumbnail list for the layout chosen at
    ''' creation; narrow pages also recentre the search groups. Resetting the selected node fires
    ''' TR_AfterSelect again so the viewer is resized for the new page.
    ''' </summary>
    Public Sub Resize(ByVal R As Rectangle) Implements ITab.Resize
        Dim N As TreeNode

        If Not _initialized Then Exit Sub

        TP.Size = R.Size

        If TR.Top < 100 Then
            TR.Height = TP.Height - L.Height - 2
            TR.Width = TP.Width - CSearchGroups.GetWidth - 12

            IMList.Width = CSearchGroups.GetWidth - PBClear.Left - PBClear.Width - 1
            IMList.Height = TP.Height - CSearchGroups.Height - 1
        Else
            TR.Height = TP.Height - TR.Top - 5
            TR.Width = TP.Width - TR.Left - 5

            Me.CSearchGroups.Center(TP.Width)

            IMList.Width = TR.Left - IMList.Left - 1
            IMList.Height = TP.Height - (PBView.Top + PBView.Height + 1)
        End If
        If TR.SelectedNode IsNot Nothing Then
            N = TR.SelectedNode
            TR.SelectedNode = Nothing
            TR.SelectedNode = N
        End If
    End Sub

    ''' <summary>
    ''' Returns the Search button through ITab so the host can use it as its accept button.
    ''' </summary>
    Public Function GetAcceptButton() As System.Windows.Forms.Button Implements ITab.GetAcceptButton
        Return PBSearch
    End Function

    Public Sub LBFocus() Implements ITab.LBFocus
        TR.Focus()
    End Sub

    Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType

    End Sub

    ''' <summary>
    ''' Builds the controls on first use, then runs the search with the current criteria.
    ''' </summary>
    Public Sub PopulateList()
        If Not _initialized Then InitTab()
        Search()
    End Sub
End Class
