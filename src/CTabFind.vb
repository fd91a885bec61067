Option Strict Off
Option Explicit On

Imports Leadtools
Imports Leadtools.WinForms
Imports Leadtools.ImageProcessing


Public Class CTabFind
    Implements ITab


    ''' <summary>
    ''' The tab page this object builds; the controls created below are placed on it, and its Width
    ''' and Height decide between the narrow and the wide layout.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    ''' <summary>
    ''' Found list for exercise and topic searches. TR sits in the same rectangle and shows
    ''' protocols; the find-type handlers show one and hide the other.
    ''' </summary>
    Private LB As ListBox
    Private TR As TreeView
    ''' <summary>
    ''' Single large viewer for the picture of the selected list row or tree exercise. PHolder, an
    ''' empty group box with the same bounds, is shown in its place when there is no picture.
    ''' </summary>
    Private IM As RasterImageViewer
    Private ImList As RasterImageList
    Private PHolder As GroupBox
    ''' <summary>
    ''' Search text; Search and SearchTopics write the de-quoted text back into it, so the box shows
    ''' what was searched for.
    ''' </summary>
    Private EN As TextBox
    Private LEntry As Label
    Private GFindType As GroupBox
    Private RBAnatomical As RadioButton
    Private RBCommon As RadioButton
    Private RBNumber As RadioButton
    Private RBProtocols As RadioButton
    Private RBEdTopics As RadioButton
    Private GDisplayExercise As GroupBox
    Private RBName As RadioButton
    Private RBPic As RadioButton
    Private RBPicNames As RadioButton
    Private LFound As Label
    ''' <summary>
    ''' Result of the latest exercise or topic search. Row N matches list item N, or grid slot N -
    ''' StartCounter, so callers reach a row by MoveFirst followed by N MoveNext calls.
    ''' </summary>
    Private DsExercises As CADORecordset
    ''' <summary>
    ''' Protocol rows of the latest protocol search; only SearchProtocols reads it while building
    ''' the tree.
    ''' </summary>
    Private DsProtocols As CADORecordset
    ''' <summary>
    ''' L = text list, N = pictures with names, P = pictures without names. It is mirrored in
    ''' RBName, RBPicNames and RBPic, and in the base form's menus by RefreshMenu.
    ''' </summary>
    Private SearchType As String
    ''' <summary>
    ''' A = anatomical name, C = common name. It chooses the shown name column and is passed on as
    ''' the common-name flag when exercises are built.
    ''' </summary>
    Private NameType As String
    Private PBNext As Button
    Private PBPrev As Button
    Private PBSearch As Button
    Private PBView As Button
    Private PBClear As Button
    ''' <summary>
    ''' Record index of the first picture on the current grid page; PBNext_Click and PBPrev_Click
    ''' move it by PicCount.
    ''' </summary>
    Private StartCounter As Short
    ''' <summary>
    ''' Number of picture slots on one grid page, set by PopulatePictures from the space available.
    ''' </summary>
    Private PicCount As Short
    ''' <summary>
    ''' Grid viewers keyed "A" plus a slot number. They are created on first use and afterwards only
    ''' hidden and reused across pages and searches. LPic holds the matching name labels under the
    ''' same keys.
    ''' </summary>
    Private ImPic As New Collection
    Private LPic As New Collection
    ''' <summary>
    ''' Shared tooltip provider; every control that gets a tooltip gets it only while the Bubble
    ''' registry setting is True.
    ''' </summary>
    Private TTip As ToolTip
    Private Exercises As CExercises
    ''' <summary>
    ''' True when the tab control's parent form is named FmBase. RefreshMenu resets the base form's
    ''' search menus for protocol and topic searches only when this is set.
    ''' </summary>
    Private IsFBase As Boolean
    ''' <summary>
    ''' Parent form of the tab control, used late bound for its LBSelect print list, its common-name
    ''' menu item and ClearSelect.
    ''' </summary>
    Private BForm As Object
    Private Menu As ContextMenu
    Private ABBookmark As MenuItem
    Private ABView As MenuItem
    Private ABFavorite As MenuItem

    ''' <summary>
    ''' Set at the end of InitTab. Resize does nothing until then, because the controls it moves do
    ''' not exist yet.
    ''' </summary>
    Private _initialized As Boolean = False

    Private _tabId As Short

    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Return _initialized
        End Get
    End Property

    ''' <summary>
    ''' Builds the one context menu shared by the list, the tree, the large viewer, the thumbnail
    ''' list and every grid picture. With either registry flag tested below, Add to Favorites is a
    ''' single item handled by ABFavorite_Click. Otherwise it is a submenu: item 0 is All Users,
    ''' followed by one item per DsPractitioner row in recordset order. ABUser_Click relies on that
    ''' order to map a MenuItem.Index back to a practitioner.
    ''' </summary>
    Private Sub AddMenu()
        Dim I As Short

        Menu = New ContextMenu()

        ' Popup runs before the menu is drawn, so the enabled state and the Bookmark caption are
        ' recomputed for whatever was right-clicked.
        AddHandler Menu.Popup, AddressOf MMSelect_Popup

        ABBookmark = New MenuItem
        ABBookmark.Text = "Bookmark"
        AddHandler ABBookmark.Click, AddressOf ABBookmark_Click

        Menu.MenuItems.Add(ABBookmark)

        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            ABFavorite = New MenuItem("Add to Favorites", New EventHandler(AddressOf ABFavorite_Click))
            Menu.MenuItems.Add(ABFavorite)
        Else
            ABFavorite = New MenuItem("Add to Favorites")
            Menu.MenuItems.Add(ABFavorite)

            ABFavorite.MenuItems.Add("All Users", New EventHandler(AddressOf ABUser_Click))

            ' Rewinds the shared practitioner recordset first, so the submenu lists all rows
            ' whatever position an earlier reader left the cursor at.
            DsPractitioner.MoveFirst()
            While Not DsPractitioner.EOF
                ABFavorite.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").value, New EventHandler(AddressOf ABUser_Click))
                DsPractitioner.MoveNext()
            End While
        End If

        ABView = New MenuItem("View/Edit")
        AddHandler ABView.Click, AddressOf ABViewEdit_Click
        Menu.MenuItems.Add(ABView)

    End Sub

    ''' <summary>
    ''' Works out what the menu was opened on, in three cases: the text list (LB visible), the
    ''' protocol tree or its thumbnail list (TR visible), or a picture of the grid. A target whose
    ''' description starts with "*" is bookmarked, so the first item becomes Remove Bookmark. That
    ''' caption is what ABBookmark_Click tests to choose between removing and adding the star.
    ''' </summary>
    Private Sub MMSelect_Popup(ByVal sender As Object, ByVal e As EventArgs)
        Dim I As Short
        Dim J As Short
        Dim S As String
        Dim P As Point
        Dim IT As RasterImageListItem
        Dim DS As CADORecordset
        Dim Work As String
        Dim ExId As String

        ' The caption is reset on every popup and changed below only for a starred target.
        ABBookmark.Text = "Bookmark"
        If LB.Visible Then
            ' Inside this branch LB is visible, so the test reduces to whether a row is selected.
            If Not LB.Visible OrElse LB.SelectedIndex <> -1 Then
                ABView.Enabled = True
                ABBookmark.Enabled = True
                ABFavorite.Enabled = True
                S = LB.Items(LB.SelectedIndex)
                If S.Substring(0, 1) = "*" Then
                    ABBookmark.Text = "Remove Bookmark"
                End If
            Else
                ABView.Enabled = False
                ABBookmark.Enabled = False
                ABFavorite.Enabled = False
            End If
        ElseIf TR.Visible Then
            ' Clears any thumbnail selection. ABUser_Click and ABBookmark_Click use the first
            ' selected thumbnail, so they fall back to the tree node unless the hit test below
            ' selects one again.
            ImList.SelectAll(False)
            ' sender is the ContextMenu. Its SourceControl is the right-clicked control, compared
            ' by name with the thumbnail list.
            If sender.sourcecontrol.name = ImList.Name Then
                P = ImList.PointToClient(Windows.Forms.Control.MousePosition)
                IT = ImList.HitTest(P.X, P.Y)
                If IT Is Nothing Then
                    ABView.Enabled = False
                    ABBookmark.Enabled = False
                    ABFavorite.Enabled = False
                    Exit Sub
                Else
                    IT.Selected = True
                    ABView.Enabled = True
                    ABBookmark.Enabled = True
                    ABFavorite.Enabled = True
                    ' Thumbnail tags starting with P are standard text items. These can only be
                    ' viewed, not bookmarked or added to favorites.
                    If IT.Tag.Substring(0, 1) = "P" Then ABBookmark.Enabled = False : ABFavorite.Enabled = False : Exit Sub


                    DS = New CADORecordset
                    ' The tag is code, counter, "|" and picture name. For example, "U42|pic" gives
                    ' ExId "U42", so the query uses counter 42 and code U.
                    ExId = IT.Tag.Substring(0, InStr(CStr(IT.Tag), "|") - 1)
                    Work = "Select Exercise_Description from Exercise Where Exercise_Counter = " & ExId.Substring(1) & " and " & _
                           "Exercise_Code = '" & ExId.Substring(0, 1) & "'"
                    DS.Open(Work, DB, CStr(0), False)
                    ' With no matching exercise row, the items stay enabled and keep the plain
                    ' Bookmark caption.
                    If DS.EOF Then
                        DS.Close()
                        Exit Sub
                    End If
                    If DS.Fields(0).Value.substring(0, 1) = "*" Then
                        ABBookmark.Text = "Remove Bookmark"
                    End If
                    DS.Close()
                End If
            Else
                ' This covers targets other than an exercise node: no node, a protocol node (tag
                ' without "|"), or a standard text child (tag starting with P). Only View/Edit can
                ' stay available, and only when some node is selected.
                If TR.SelectedNode Is Nothing OrElse InStr(CType(TR.SelectedNode.Tag, String), "|") = 0 OrElse CType(TR.SelectedNode.Tag, String).Substring(0, 1) = "P" Then
                    If TR.SelectedNode Is Nothing Then
                        ABView.Enabled = False
                    Else
                        ABView.Enabled = True
                    End If
                    ABBookmark.Enabled = False
                    ABFavorite.Enabled = False
                Else
                    ABView.Enabled = True
                    ABBookmark.Enabled = True
                    ABFavorite.Enabled = True
                    If TR.SelectedNode.Text.Substring(0, 1) = "*" Then
                        ABBookmark.Text = "Remove Bookmark"
                    End If
                End If
            End If
        Else
            ' Picture grid: the source viewer's name gives the record index, and the recordset is
            ' walked to that row to read its description.
            I = CShort(MenuPictureIndex(sender))
            DsExercises.MoveFirst()
            For J = 0 To CShort(I - 1)
                DsExercises.MoveNext()
            Next
            ABView.Enabled = True
            ABBookmark.Enabled = True
            ABFavorite.Enabled = True
            S = DsExercises.Fields("Exercise_Description").Value
            If S.Substring(0, 1) = "*" Then
                ABBookmark.Text = "Remove Bookmark"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the targeted exercise to Favorites for the current Windows account, with practitioner
    ''' code 0. The target is the selected list row or, when the list is hidden, the grid picture
    ''' the menu was opened on.
    ''' </summary>
    Private Sub ABFavorite_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim I As Long
        Dim J As Long
        Dim S As String
        Dim ABF As MenuItem

        ABF = sender

        If LB.Visible Then
            J = LB.SelectedIndex

        Else
            J = MenuPictureIndex(ABF.GetContextMenu())

        End If

        DsExercises.MoveFirst()
        For I = 0 To J - 1
            DsExercises.MoveNext()
        Next

        S = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code, UserId) "
        S = S & "Values (0, " & DsExercises.Fields("Exercise_Counter").value.ToString & ", '"
        S = S & DsExercises.Fields("Exercise_Code").value.ToString & "', '"
        ' The account name goes into UserId with single quotes doubled, so the SQL string literal
        ' stays closed.
        S = S & System.Security.Principal.WindowsIdentity.GetCurrent.Name.ToString.Replace("'", "''") & "')"

        ' Any exception from the insert is caught and discarded, so a failed insert shows no
        ' message.
        Try
            DC.Execute(S)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The record of the picture a context menu was opened on: the viewer's name ends in its slot
    ''' ("A7" is slot 7, names carry TabNum * 100), counted from StartCounter.
    ''' </summary>
    Private Function MenuPictureIndex(ByVal Menu As ContextMenu) As Integer
        Dim S As String = Menu.SourceControl.Name
        S = S.Substring(Len(S) - 2, 2)
        If Not IsNumber(S) Then S = S.Substring(Len(S) - 1, 1)
        Return StartCounter + CInt(S)
    End Function

    ''' <summary>
    ''' Adds the targeted exercise to Favorites for one practitioner, or for all users when the
    ''' submenu's first item was clicked. In the tree, the target comes from the first selected
    ''' thumbnail, or else from the selected node's tag. Elsewhere it comes from the list row or
    ''' grid picture through DsExercises.
    ''' </summary>
    Private Sub ABUser_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim I As Integer
        Dim F As Integer
        Dim ExCode As String
        Dim ExCntr As Short
        Dim IT As RasterImageListItem
        Dim S1 As String
        Dim ABF As MenuItem

        I = 0
        ABF = sender

        If Not TR.Visible Then
            If LB.Visible Then
                I = LB.SelectedIndex
            Else
                I = MenuPictureIndex(ABF.GetContextMenu())
            End If
            DsExercises.MoveFirst()
            For F = 0 To I - 1
                DsExercises.MoveNext()
            Next
            ExCode = DsExercises.Fields("Exercise_Code").value
            ExCntr = CShort(DsExercises.Fields("Exercise_Counter").value)
        Else
            If ImList.SelectedItems.Count = 0 Then
                IT = Nothing
            Else
                IT = ImList.SelectedItems(0)
            End If

            If IT Is Nothing Then
                ' Everything before the "|" is split into the one-letter code and the numeric
                ' counter; for example, "A15|..." gives code A and counter 15.
                I = InStr(CType(TR.SelectedNode.Tag, String), "|")
                S1 = CType(TR.SelectedNode.Tag, String).Substring(0, I - 1)
            Else
                I = InStr(CType(IT.Tag, String), "|")
                S1 = CType(IT.Tag, String).Substring(0, I - 1)
            End If
            ExCode = S1.Substring(0, 1)
            ExCntr = CShort(S1.Substring(1))

        End If


        ' Item 0 is All Users, stored as practitioner code -1. Item k is the k-th practitioner,
        ' reached by k - 1 MoveNext calls; for example, Index 3 moves twice and reads the third
        ' row, matching the order in which AddMenu added the items.
        If ABF.Index = 0 Then
            I = -1
        Else
            DsPractitioner.MoveFirst()
            For F = 0 To ABF.Index - 2
                DsPractitioner.MoveNext()
            Next
            I = DsPractitioner.Fields("Practitioner_Code").value
        End If
        S1 = "Insert into Favorites (Practitioner_Code, Exercise_Counter, Exercise_Code) "
        S1 = S1 & "Values (" & I & ", "
        S1 = S1 & ExCntr.ToString & ", '"
        S1 = S1 & ExCode & "')"

        ' As in ABFavorite_Click, a failed insert is swallowed without a message.
        Try
            DC.Execute(S1)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the bookmark star on both Exercise_Description and CommonName of the targeted
    ''' exercise, which is found the same way as in ABUser_Click. It then reruns Search so the list
    ''' and the next popup see the changed description.
    ''' </summary>
    Private Sub ABBookmark_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim I As Integer
        Dim F As Integer
        Dim DS As New CADORecordset
        Dim ExCode As String
        Dim ExCntr As Short
        Dim IT As RasterImageListItem
        Dim S As String
        Dim S1 As String

        Dim ABB As MenuItem

        ABB = sender

        If Not TR.Visible Then
            If LB.Visible Then
                I = LB.SelectedIndex

            Else
                I = MenuPictureIndex(ABB.GetContextMenu())
            End If
            DsExercises.MoveFirst()
            For F = 0 To I - 1
                DsExercises.MoveNext()
            Next
            ExCode = DsExercises.Fields("Exercise_Code").value
            ExCntr = CShort(DsExercises.Fields("Exercise_Counter").value)
        Else
            If ImList.SelectedItems.Count = 0 Then
                IT = Nothing
            Else
                IT = ImList.SelectedItems(0)
            End If

            If IT Is Nothing Then
                I = InStr(CType(TR.SelectedNode.Tag, String), "|")
                S1 = CType(TR.SelectedNode.Tag, String).Substring(0, I - 1)
            Else
                I = InStr(CType(IT.Tag, String), "|")
                S1 = CType(IT.Tag, String).Substring(0, I - 1)
            End If
            ExCode = S1.Substring(0, 1)
            ExCntr = CShort(S1.Substring(1))

        End If
        ' MMSelect_Popup set this caption from the current description, so it tells whether the
        ' star is already there.
        If ABB.Text = "Remove Bookmark" Then
            S1 = "Select Exercise_Description, CommonName from Exercise where Exercise_Counter = " & _
                CStr(ExCntr) & " and Exercise_Code = '" & ExCode & "'"
            DS.Open(S1, DB, "", False)
            If Not DS.EOF Then
                S1 = "Update Exercise Set Exercise_Description = '"
                S = CType(DS.Fields("Exercise_Description").value, String)
                ' Drops the leading star and doubles quotes in the rest for the SQL literal;
                ' CommonName is passed through UnstarredSql.
                S = S.Substring(1)
                S1 = S1 & S.Replace("'", "''") & "', CommonName = " & UnstarredSql(DS.Fields("CommonName").value)
                S1 = S1 & " where Exercise_Counter = " & CStr(ExCntr)
                S1 = S1 & " and Exercise_Code = '" & ExCode & "'"
            Else
                Exit Sub
            End If
            DS.Close()
        Else
            ' Adding is done in SQL by prefixing '*' to both columns, so no read is needed first.
            S1 = "Update Exercise set Exercise_Description = '*' + Exercise_Description, "
            S1 = S1 & "CommonName = '*' + CommonName where "
            S1 = S1 & "Exercise_Counter = " & CStr(ExCntr)
            S1 = S1 & " and Exercise_Code = '" & ExCode & "'"
        End If


        DC.Execute(S1)
        Search()
    End Sub

    ''' <summary>
    ''' In grid mode (neither list nor tree visible), the right-clicked picture is selected first,
    ''' because PBView_Click finds the grid target by its selected border.
    ''' </summary>
    Private Sub ABViewEdit_Click(ByVal sender As Object, ByVal e As EventArgs)

        If Not LB.Visible And Not TR.Visible Then SelectPicture(CType(sender, MenuItem).GetContextMenu().SourceControl)
        PBView_Click(Me, Nothing)

    End Sub
    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            Return CStr(TP.Name)
        End Get
    End Property

    ''' <summary>
    ''' Replaces the print-list collection that MoveSearchRow and MoveProtocolItem add to.
    ''' </summary>
    Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
        Exercises = Exers
    End Sub

    ''' <summary>
    ''' Pushes this tab's SearchType and NameType into the base form's display and name menus, check
    ''' boxes and toolbar buttons, so the three copies of each choice agree. For protocol and topic
    ''' searches, all of these are disabled and unchecked instead; that branch does nothing unless
    ''' the tab sits on FmBase.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        FBase.ABUndo.Enabled = False

        If RBEdTopics.Checked Or RBProtocols.Checked Then
            If Not IsFBase Then
                Exit Sub
            End If

            FBase.ABSearchList0.Enabled = False
            FBase.ABSearchList1.Enabled = False
            FBase.ABSearchList2.Enabled = False

            FBase.ABSearchList0.Checked = False
            FBase.ABSearchList1.Checked = False
            FBase.ABSearchList2.Checked = False

            FBase.CBList.Enabled = False
            FBase.CBPicNames.Enabled = False
            FBase.CBPics.Enabled = False

            FBase.CBList.Checked = False
            FBase.CBPicNames.Checked = False
            FBase.CBPics.Checked = False

            FBase._ABSearchName_0.Enabled = False
            FBase._ABSearchName_1.Enabled = False
            FBase.CBAnatomical.Enabled = False
            FBase.CBCommon.Enabled = False

            FBase._ABSearchName_0.Checked = False
            FBase._ABSearchName_1.Checked = False
            FBase.CBAnatomical.Checked = False
            FBase.CBCommon.Checked = False

            FBase.TBarMain.Buttons(10).Enabled = False
            FBase.TBarMain.Buttons(10).Pushed = False
            FBase.TBarMain.Buttons(11).Enabled = False
            FBase.TBarMain.Buttons(11).Pushed = False
            FBase.TBarMain.Buttons(12).Enabled = False
            FBase.TBarMain.Buttons(12).Pushed = False

            FBase.TBarMain.Buttons(14).Enabled = False
            FBase.TBarMain.Buttons(14).Pushed = False
            FBase.TBarMain.Buttons(15).Enabled = False
            FBase.TBarMain.Buttons(15).Pushed = False

            Exit Sub
        End If

        FBase.CBList.Enabled = True
        FBase.CBPicNames.Enabled = True
        FBase.CBPics.Enabled = True

        FBase.TBarMain.Buttons(10).Enabled = True
        FBase.TBarMain.Buttons(11).Enabled = True
        FBase.TBarMain.Buttons(12).Enabled = True

        FBase.ABSearchList0.Enabled = True
        FBase.ABSearchList1.Enabled = True
        FBase.ABSearchList2.Enabled = True

        ' Exactly one of the three display choices is checked: L = list, N = pictures with names,
        ' anything else = pictures without names.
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

        ' Any NameType other than A is shown as common name.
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
    ''' Reverses RefreshMenu: reads the base form's display and name menus back into SearchType,
    ''' NameType and the matching radio button, then applies the display. Checking a radio button
    ''' here also fires its CheckedChanged handler, which itself sets SearchType and runs
    ''' RefreshMenu and ChangeSearchType.
    ''' </summary>
    Public Sub MenuChange() Implements ITab.MenuChange

        If FBase.ABSearchList0.Checked Then
            SearchType = "L"
            RBName.Checked = True
        ElseIf FBase.ABSearchList1.Checked Then
            SearchType = "N"
            RBPicNames.Checked = True
        Else
            SearchType = "P"
            RBPic.Checked = True
        End If

        ' If neither name item is checked, NameType keeps its previous value.
        If FBase._ABSearchName_0.Checked Then
            NameType = "A"
        ElseIf FBase._ABSearchName_1.Checked Then
            NameType = "C"
        End If

        ChangeSearchType()
    End Sub


    ''' <summary>
    ''' Creates the large viewer, the thumbnail list for protocol contents and the placeholder box.
    ''' The viewer starts as a square of the smaller free dimension, centered in the other. For
    ''' example, in the wide layout with 300 pixels free across and 400 down, it is 300 square and
    ''' moved down by 50. GetPicture later resizes it to the picture's alignment.
    ''' </summary>
    Private Sub AddPic(ByVal TabId As Short)
        Dim I As Short
        Dim W As Integer
        Dim H As Integer
        Dim Top As Integer
        Dim Left As Integer
        Dim S As System.Drawing.Size

        IM = New RasterImageViewer
        PHolder = New GroupBox

        ' PBSearch.Left below 20 is how this class tells the narrow layout from the wide one.
        ' AddButtons puts PBSearch at 2 on pages under 700 wide, and at the right edge otherwise.
        If PBSearch.Left < 20 Then
            W = TP.Width - LB.Left - 20
            H = TP.Height - PBView.Top - PBView.Height - 20
            If H > W Then
                Top = PBNext.Top + PBNext.Height + (H - W) \ 2
                Left = 1
                H = W
            Else
                Top = PBNext.Top + PBNext.Height + (H - W) \ 2
                Left = (W - H) \ 2
                W = H
            End If
        Else
            W = TP.Width - (LB.Left + LB.Width + 30)
            H = LB.Height - 40
            If H > W Then
                Top = LB.Top + (H - W) \ 2
                Left = LB.Left + LB.Width + 5
                H = W
            Else
                Top = LB.Top + 5
                Left = LB.Left + LB.Width + 5 + (W - H) \ 2
                W = H
            End If
        End If
        IM.Tag = "ImView"
        IM.Top = Top
        IM.Left = Left
        IM.Width = W
        IM.Height = H
        IM.ContextMenu = Menu
        IM.SizeMode = RasterPaintSizeMode.FitAlways
        AddHandler IM.MouseDown, AddressOf Im_MouseDown
        AddHandler IM.DoubleClick, AddressOf Im_DblClick

        TP.Controls.Add(IM)

        ImList = New RasterImageList
        ImList.Tag = "ImList"
        ImList.Name = "ImList"
        ImList.Visible = False
        ImList.ForeColor = System.Drawing.Color.Black
        ImList.Top = PBSearch.Top + PBSearch.Height + 1
        ImList.Left = 1
        ' Thumbnails are 57 by 57; PopulateProtocolPics draws and loads its items at this size.
        ImList.ItemImageSize = New System.Drawing.Size(57, 57)
        ImList.ItemSize = New System.Drawing.Size(57, 57)
        ImList.Width = TR.Left - LB.Left
        ImList.Height = TP.Height - (PBSearch.Height + PBSearch.Top + 2)
        ImList.ItemSpacingSize = New System.Drawing.Size(2, 2)
        ImList.SelectionMode = RasterImageListSelectionMode.Single
        ' Selected colors equal the normal ones, so a selected thumbnail is not highlighted.
        ImList.ItemSelectedBackColor = ImList.ItemBackColor
        ImList.ItemSelectedForeColor = ImList.ItemForeColor
        ImList.ShowItemText = False
        ImList.ContextMenu = Menu
        AddHandler ImList.DoubleClick, AddressOf IMList_DoubleClick
        TP.Controls.Add(ImList)

        ' Both viewers start hidden; ChangeSearchType and the search methods decide what is shown.
        IM.Visible = False

        PHolder.Tag = "PicHolder"
        PHolder.Top = IM.Top
        PHolder.Left = IM.Left
        PHolder.Width = IM.Width
        PHolder.Height = IM.Height
        TP.Controls.Add(PHolder)

        ' Brought to the front so the placeholder covers the viewer's area whenever no picture is
        ' shown.
        PHolder.BringToFront()
    End Sub

    ''' <summary>
    ''' A left double-click on a thumbnail appends that protocol member to the print list. The
    ''' item's Tag holds the member's code and counter before "|", and its Text holds the parent
    ''' protocol's tag; for example, Text "P1300" gives protocol number 1300 for MoveProtocolItem.
    ''' </summary>
    Private Sub IMList_DoubleClick(ByVal eventSender As Object, ByVal e As MouseEventArgs)
        Dim IT As RasterImageListItem
        Dim I As Short
        Dim S As String

        If Not e.Button = Windows.Forms.MouseButtons.Left Then

        Else
            IT = ImList.HitTest(e.X, e.Y)
            If IT Is Nothing Then
                Exit Sub
            End If

            S = IT.Tag.Substring(0, InStr(CStr(IT.Tag), "|") - 1)
            I = CShort(IT.Text.Substring(1))
            MoveProtocolItem(S, -1, I)
        End If
    End Sub

    Public Sub Undo() Implements ITab.Undo

    End Sub


    ''' <summary>
    ''' Resets what this tab shows: the found label, list, tree, viewers, paging buttons and all
    ''' grid pictures and labels. ClearText decides whether the search text survives; the find-type
    ''' handlers pass False for name types so the same text can be searched again.
    ''' </summary>
    Private Sub Clear(ByVal ClearText As Boolean)
        Dim IM1 As RasterImageViewer
        Dim Lb1 As Label

        LFound.Text = "Found List"
        If ClearText Then EN.Text = ""
        LB.Items.Clear()
        TR.Nodes.Clear()

        IM.Visible = False
        ImList.Visible = False

        ' The placeholder is shown only in list mode; in the picture modes the grid area is left
        ' empty.
        If LB.Visible Then PHolder.Visible = True
        PBNext.Enabled = False
        PBPrev.Enabled = False
        For Each IM1 In ImPic
            IM1.Visible = False
        Next
        For Each Lb1 In LPic
            Lb1.Visible = False
        Next

    End Sub

    Public Sub Clear() Implements ITab.Clear
        Clear(True)
    End Sub

    Private Sub PBClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Clear(True)
    End Sub

    Private Sub PBSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Search()
    End Sub

    ''' <summary>
    ''' For program E only, returns an extra WHERE fragment that limits exercises to the licensed
    ''' modules 0 to 25; other programs get an empty string. For example, modules 1 and 4 licensed
    ''' give "and (Module1 = True or Module4 = True)". With no module licensed it returns "and
    ''' (False)", so the search finds nothing.
    ''' </summary>
    Private Function ModuleSearchCriteria() As String
        Dim I As Short

        If Not Security.Program = "E" Then
            Return ""
        End If
        ModuleSearchCriteria = "and ("
        For I = 0 To 25
            If Security.GetModule(I) Then
                ModuleSearchCriteria = ModuleSearchCriteria & "Module" & Trim(CStr(I)) & " = True or "
            End If
        Next
        If ModuleSearchCriteria = "and (" Then
            Return "and (False)"
        End If
        ' Cuts the trailing " or " (4 characters) before closing the bracket.
        Return ModuleSearchCriteria.Substring(0, Len(ModuleSearchCriteria) - 4) & ")"
    End Function

    ''' <summary>
    ''' Finds education topics (Standard_Text rows with language code 0) whose description matches
    ''' the search text, and lists them. The rows stay in DsExercises, so later list actions read
    ''' Text_Counter and Description from it by list index.
    ''' </summary>
    Private Sub SearchTopics()
        Dim S As String

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        EN.Text = DeQuote(EN.Text, False)

        S = "Select Text_Counter, Description, FileName, Office_Code from Standard_Text where "
        S = S & "Language_Code = 0 And (" & FreeTextSQL("Description", EN.Text) & ") order by Description"

        LB.Items.Clear()
        If (DsExercises Is Nothing) Then DsExercises = New CADORecordset
        DsExercises.Open(S, DB, CStr(0), False)
        If DsExercises.EOF Then
            Beep()
            MsgBox("No topics with this search criteria found.", MsgBoxStyle.OkOnly, Security.Title)
            LFound.Text = "Found List"
        End If
        If DsExercises.RecordCount = 1 Then
            LFound.Text = "Found: (1 Topic)"
        Else
            LFound.Text = "Found: (" & DsExercises.RecordCount & " Topics)"
        End If
        While Not DsExercises.EOF
            LB.Items.Add(DsExercises.Fields("Description").value.ToString)
            DsExercises.MoveNext()
        End While
        ' Selecting the first row raises SelectedIndexChanged; LBSearchSelect returns early for
        ' topics, which have no picture.
        If LB.Items.Count > 0 Then LB.SelectedIndex = 0
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the tree with protocols (Exercise rows with code P) that match the text in their short
    ''' or long description. Each protocol becomes a top node tagged with code and counter, such as
    ''' "P1300". Its members, ordered by Exercise_Seq, become children tagged code, counter, "|" and
    ''' picture name. Standard text members have code P and an empty picture, giving tags like
    ''' "P57|". The other methods tell the three node kinds apart by these tags.
    ''' </summary>
    Private Sub SearchProtocols()
        Dim S As String
        Dim S3 As String
        Dim As1 As String
        Dim TN As TreeNode
        Dim TN1 As TreeNode

        IM.Visible = False
        ImList.Visible = False
        PHolder.Visible = True

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        TR.Nodes.Clear()

        S = "Select Exercise_Short_Description + ' - '+ "
        S = S & "Exercise_Description, Exercise_Counter,"
        S = S & "Exercise_Code from Exercise where Exercise_Code = 'P' and "

        ' Program and registry settings narrow the protocol counter range and exclude protocols by
        ' a short-description prefix; the limits are applied exactly as written.
        If Security.Program = "B" Or GetReg("APTA", "False") = "True" Then
            S = S & "Exercise_Counter > 1216 and "
        End If

        If Security.Program = "E" Or Security.Program = "T" Then
            S = S & "Exercise_Counter > 1200 and "
        End If

        If GetReg("Theraband", "False") = "False" And Not Security.Program = "B" Then
            S = S & "Exercise_Short_Description not like 'Thera-Band®%' and "
        End If

        ' When either registry flag tested here is True, only MASTER protocols and those of the
        ' configured office are listed.
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            S = S & "Office_Code in ('MASTER', '" & GetReg("Office", "MASTER") & "') and "
        End If


        S = S & "(" & FreeTextSQL("Exercise_Short_Description", EN.Text)
        S = S & " or " & FreeTextSQL("Exercise_Description", EN.Text) & ") order by "
        S = S & "Exercise_Short_Description, Exercise_Description "

        If S = "" Then
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If DsProtocols Is Nothing Then DsProtocols = New CADORecordset
        DsProtocols.Open(S, DB, CStr(0), False)
        If DsProtocols.EOF Then
            Beep()
            MsgBox("No protocols with this search criteria found.", MsgBoxStyle.OkOnly, Security.Title)
            LFound.Text = "Found List:"
        Else
            If DsProtocols.RecordCount = 1 Then
                LFound.Text = "Found List: (1 Protocol)"
            Else
                LFound.Text = "Found List: (" & DsProtocols.RecordCount & " Protocols)"
            End If
        End If

        While Not DsProtocols.EOF
            As1 = DsProtocols.Fields("Exercise_Code").Value & CStr(DsProtocols.Fields("Exercise_Counter").Value)
            TN = New TreeNode(IIf(IsDBNull(DsProtocols.Fields(0).Value), "MISSING", DsProtocols.Fields(0).Value))
            TN.Tag = As1
            TR.Nodes.Add(TN)

            S = "Select Exercise_Description, CommonName, Exercise.Exercise_Counter, "
            S = S & "Exercise.Exercise_Code, Exercise_Seq, Picture, Alignment "
            S = S & "from Exercise, Protocol, Picture where Exercise.Exercise_Counter = "
            S = S & "Protocol.Exercise_Counter and Exercise.Exercise_Code = "
            S = S & "Protocol.Exercise_Code and Picture.Exercise_Counter = "
            S = S & "Exercise.Exercise_Counter and Picture_Seq = 0 and Picture.Exercise_Code = "
            S = S & "Exercise.Exercise_Code and Standard_Flag = 0 and Protocol_Counter = "
            ' The UNION ALL adds the protocol's standard texts, with Description used for both
            ' name columns. Exercises and texts therefore come back interleaved in one
            ' Exercise_Seq order.
            S = S & DsProtocols.Fields("Exercise_Counter").Value & " Union All "
            S = S & "Select Description, Description, Text_Counter, 'P', Exercise_Seq, '', '' "
            S = S & "from Protocol, Standard_Text where Text_Counter = Exercise_Counter and "
            S = S & "Standard_Flag <> 0 And Protocol_Counter = "
            S = S & DsProtocols.Fields("Exercise_Counter").Value & " order by Exercise_Seq"

            If DsExercises Is Nothing Then DsExercises = New CADORecordset
            DsExercises.Open(S, DB, CStr(0), False)
            While Not DsExercises.EOF
                ' A common name is used only when the base form's common-name item is checked and
                ' the name is longer than one character; otherwise the anatomical description is
                ' used.
                If FBase._ABSearchName_1.Checked And PIC.DBLen(DsExercises.Fields(1).Value) > 1 Then
                    S = CStr(DsExercises.Fields(1).Value)
                Else
                    S = CStr(DsExercises.Fields(0).Value)
                End If
                S3 = DsExercises.Fields("Exercise_Code").Value & CStr(DsExercises.Fields("Exercise_Counter").Value) & "|" & DsExercises.Fields("Picture").Value
                TN1 = New TreeNode(S)
                TN1.Tag = S3

                TN.Nodes.Add(TN1)
                DsExercises.MoveNext()
            End While
            ' DsExercises is reused and closed for each protocol, so after a protocol search it
            ' holds no rows for the list-based methods.
            DsExercises.Close()

            DsProtocols.MoveNext()
        End While
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the search for the selected find type and shows the result in the current display.
    ''' Topic and protocol searches go to their own methods. The rest build one exercise query, add
    ''' program, licence and office filters, then a name or number condition, and fill either the
    ''' text list or the first grid page from DsExercises.
    ''' </summary>
    Private Sub Search()
        Dim DS As CADORecordset
        Dim S As String
        Dim S1 As String
        Dim I As Short

        If RBEdTopics.Checked Then
            SearchTopics()
            Exit Sub
        End If

        If RBProtocols.Checked Then
            SearchProtocols()
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        EN.Text = DeQuote(EN.Text, False)

        ' The Module columns are selected so the demo labels below can name the module an exercise
        ' belongs to.
        S = "SELECT Exercise_Description, CommonName, Exercise.Exercise_Counter, "
        S = S & "Exercise.Exercise_Code, Picture, Alignment, Module0, Module1, "
        S = S & "Module2, Module3, Module4, Module5, Module6, Module7, Module8,"
        S = S & "Module9, Module10, Module11, Module12, Module13, Module14, "
        S = S & "Module15, Module16, Module17, Module18, Module19, Module20, "
        S = S & "Module21, Module22, Module23, Module24, Module25 FROM Exercise "

        ' With NoNames, a LEFT JOIN keeps exercises that have no first picture; their Picture then
        ' reads as DBNull. The inner join below drops them instead. The join compares Picture_Seq
        ' with Exercise_Counter * 0, which is 0.
        If GetReg("NoNames", "False") = "True" Then
            S = S & "LEFT JOIN Picture ON (Exercise.Exercise_Code = Picture.Exercise_Code) "
            S = S & "AND (Exercise.Exercise_Counter = Picture.Exercise_Counter) And "
            S = S & "(Picture.Picture_Seq = (Exercise.Exercise_Counter * 0)) WHERE "
            S = S & "Exercise.Exercise_Code <> 'P'  "
        Else
            S = S & ", Picture WHERE Exercise.Exercise_Code = Picture.Exercise_Code AND "
            S = S & "Exercise.Exercise_Counter = Picture.Exercise_Counter AND "
            S = S & "Exercise.Exercise_Code <> 'P' and Picture_Seq = 0 "
        End If

        If Security.Program = "E" Then
            S = S & ModuleSearchCriteria()
        End If

        ' Program A builds three groups from the SearchCriteria table: at least one category-1
        ' column true; every listed category-3 column false, or Both_Flag true; and at least one
        ' category-4 column true. Each loop leaves a trailing " or " or " and ", which the
        ' Substring calls cut off.
        If Security.Program = "A" Then
            DS = New CADORecordset
            S = S & "and (("
            DS.Open("Select Criteria from SearchCriteria where CategoryId = 1 and NotActive = False", DB, CStr(0), False)
            While Not DS.EOF
                S = S & DS.Fields("Criteria").Value & " = True or "
                DS.MoveNext()
            End While
            S = S.Substring(0, Len(S) - 4) & ") and (("
            DS.Close()

            DS.Open("Select Criteria from SearchCriteria where CategoryId = 3 and NotActive = True", DB, CStr(0), False)
            While Not DS.EOF
                S = S & DS.Fields("Criteria").Value & " = False and "
                DS.MoveNext()
            End While
            S = S.Substring(0, Len(S) - 5) & ") or Both_Flag = True) and ("
            DS.Close()

            DS.Open("Select Criteria from SearchCriteria where CategoryId = 4 and NotActive = False", DB, CStr(0), False)
            While Not DS.EOF
                S = S & DS.Fields("Criteria").Value & " = True or "
                DS.MoveNext()
            End While
            S = S.Substring(0, Len(S) - 4) & ")) "
            DS.Close()


        End If

        ' Same office restriction as in SearchProtocols.
        If GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True" Then
            S = S & " and Office_Code in ('MASTER', '" & GetReg("Office", "MASTER") & "') "
        End If

        ' Name searches need non-blank text and sort by the searched column; S is blanked after
        ' the message so the search stops below.
        If RBAnatomical.Checked Then
            If Len(Trim(EN.Text)) < 1 Then
                MsgBox("Valid text must be entered for the search to function.", MsgBoxStyle.OkOnly, Security.Title)
                S = ""
            Else
                S = S & "and (" & FreeTextSQL("Exercise.Exercise_Description", EN.Text)
                S = S & ") order by Exercise.Exercise_Description"
            End If
        ElseIf RBCommon.Checked Then
            If Len(Trim(EN.Text)) < 1 Then
                MsgBox("Valid text must be entered for the search to function.", MsgBoxStyle.OkOnly, Security.Title)
                S = ""
            Else
                S = S & "and (" & FreeTextSQL("Exercise.CommonName", EN.Text)
                S = S & ") order by Exercise.CommonName"
            End If
        Else
            ' Number search takes digits, or digits with a U or u. A master user entering plain
            ' digits gets every exercise from that number up. Text with U searches the U-coded
            ' exercise with the remaining number, so "u42" gives counter 42 and code U. Other
            ' digits match that exact counter.
            If IsNumber(Trim(EN.Text)) Or InStr(EN.Text, "U") > 0 Or InStr(EN.Text, "u") > 0 Then
                If GlobalMaster And IsNumber(EN.Text) Then
                    S = S & "and Exercise.Exercise_Counter >= " & Trim(EN.Text) & " order by Exercise.Exercise_Counter"
                ElseIf (InStr(EN.Text, "U") Or InStr(EN.Text, "u")) Then
                    S1 = EN.Text.Replace("U", "")
                    S1 = S1.Replace("u", "")
                    If Not IsNumber(S1) Then
                        MsgBox("A valid number must be entered for the search to function.", MsgBoxStyle.OkOnly, Security.Title)
                        S = ""
                    Else
                        S = S & "and Exercise.Exercise_Counter = " & Trim(S1) & " and "
                        S = S & "Exercise.Exercise_Code = 'U' "
                    End If
                Else
                    S = S & "and Exercise.Exercise_Counter = " & Trim(EN.Text) & " "
                End If
            Else
                MsgBox("A valid number must be entered for the search to function.", MsgBoxStyle.OkOnly, Security.Title)
                S = ""
            End If
        End If
        ' The list is emptied before the blank-query check, so a rejected search also clears the
        ' previous results.
        If LB.Visible Then
            LB.Items.Clear()
            IM.Visible = False
            ImList.Visible = False
            PHolder.Visible = True
            PicturesClear()
        End If
        If S = "" Then Exit Sub
        If DsExercises Is Nothing Then DsExercises = New CADORecordset
        DsExercises.Open(S, DB, CStr(0), False)
        If DsExercises.EOF Then
            Beep()
            MsgBox("No exercises with this search criteria found.", MsgBoxStyle.OkOnly, Security.Title)
            LFound.Text = "Found List"
        End If
        If DsExercises.RecordCount = 1 Then
            LFound.Text = "Found: (1 Exercise)"
        Else
            LFound.Text = "Found: (" & DsExercises.RecordCount & " Exercises)"
        End If
        If LB.Visible Then
            While Not DsExercises.EOF
                If RBCommon.Checked Then
                    S = DsExercises.Fields("CommonName").Value
                Else
                    S = DsExercises.Fields(0).Value
                End If
                ' In number mode each line starts with the number, prefixed with U for U-coded
                ' exercises, as in "U42 - description".
                If RBNumber.Checked Then
                    S = IIf(DsExercises.Fields("Exercise_Code").value = "U", "U", "") & DsExercises.Fields("Exercise_Counter").Value & " - " & S
                End If
                ' Demo builds of program E append the first module the exercise belongs to, tested
                ' in the order shown.
                If Security.Program = "E" Then
                    If Security.Demo Then
                        If DsExercises.Fields("Module0").Value Or DsExercises.Fields("Module1").Value Then
                            S = S & " (Base Mod)"
                        ElseIf DsExercises.Fields("Module2").Value Then
                            S = S & " (Elastic-Upper)"
                        ElseIf DsExercises.Fields("Module3").Value Then
                            S = S & " (Elastic-Lower)"
                        ElseIf DsExercises.Fields("Module4").Value Then
                            S = S & " (Ball)"
                        ElseIf DsExercises.Fields("Module5").Value Then
                            S = S & " (AROM-Upper)"
                        ElseIf DsExercises.Fields("Module6").Value Then
                            S = S & " (AROM-Lower)"
                        ElseIf DsExercises.Fields("Module7").Value Then
                            S = S & " (Stretch)"
                        ElseIf DsExercises.Fields("Module8").Value Then
                            S = S & " (Yoga)"
                        ElseIf DsExercises.Fields("Module9").Value Then
                            S = S & " (Stabilization)"
                        ElseIf DsExercises.Fields("Module10").Value Then
                            S = S & " (Pilates)"
                        ElseIf DsExercises.Fields("Module11").Value Then
                            S = S & " (Aquatics)"
                        End If
                    End If
                End If
                LB.Items.Add(S)
                DsExercises.MoveNext()
            End While
            If LB.Items.Count > 0 Then
                LB.SelectedIndex = 0
            Else
                IM.Visible = False
                ImList.Visible = False
                PHolder.Visible = True
                LFound.Text = "Found List"
            End If
        Else
            ' Picture modes start at the first record. PopulatePictures returns True when that
            ' page reaches the last record, so Next is enabled only when more records remain.
            StartCounter = 0
            If PopulatePictures(0) Then
                PBNext.Enabled = False
            Else
                PBNext.Enabled = True
            End If
            PBPrev.Enabled = False
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub PBViewProtocols()
        Dim TN As TreeNode
        Dim ViewForm As FmPatEd
        Dim ImItem As RasterImageListItem
        Dim ProtForm As FmProt1
        Dim ViewExercise As FmView
        Dim S As String
        Dim I As Long


        If TR.SelectedNode Is Nothing Then
            MsgBox("A protocol or exercise must be selected to view.", MsgBoxStyle.OkOnly, Security.Title)
            Exit Sub
        End If

        S = CType(TR.SelectedNode.Tag, String)

        If InStr(S, "|") = 0 Then
            If ImList.SelectedItems.Count = 0 Then
                ImItem = Nothing
            Else
                ImItem = ImList.SelectedItems(0)
            End If
            If ImItem Is Nothing And TR.SelectedNode Is Nothing Then
                MsgBox("A protocol or exercise must be selected to view.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If

            If Not ImItem Is Nothing Then
                S = CType(TR.SelectedNode.Tag, String)
                I = CInt(S.Substring(1))
                S = CType(ImItem.Tag, String)
            Else
                S = CType(TR.SelectedNode.Tag, String)
            End If

        Else
            ' A member node gets its protocol number from its parent's tag.
            I = CInt(TR.SelectedNode.Parent.Tag.substring(1))
        End If

        If S.Substring(0, 1) = "P" And Not InStr(S, "|") = 0 Then
            ViewForm = New FmPatEd

            ' This is the counter between P and the bar. For "P57|", InStr gives 4, so
            ' Substring(1, 2) is "57".
            ViewForm.ViewStand = CShort(S.Substring(1, InStr(S, "|") - 2))
            ViewForm.ShowDialog()
            ViewForm.Dispose()
            FixFPU()
            Search()

        ElseIf S.Substring(0, 1) = "P" Then
            ProtForm = New FmProt1
            ProtForm.ProtNum = CShort(S.Substring(1))
            ProtForm.ShowDialog()
            Search()
        Else
            S = S.Substring(0, InStr(S, "|") - 1)
            ViewExercise = New FmView
            ViewExercise.Exercise = New CExercise(CShort(S.Substring(1)), S.Substring(0, 1), IIf(NameType = "C", True, False))
            ViewExercise.Exercise.ProtNum = CShort(I)
            ViewExercise.Exercise.GetFromDB(True)
            ViewExercise.IsProtocol = True
            ViewExercise.ForceSaveFlag = True
            ViewExercise.ShowDialog()
            If ViewExercise.DeleteFlag Then
                BForm.ClearSelect()
                Search()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Opens the selected row for viewing or editing. Protocols go to PBViewProtocols. Otherwise
    ''' the row index comes from the list or from the selected grid picture, and DsExercises is
    ''' walked to it. Topics open FmPatEd; exercises open FmView. A deletion there clears the base
    ''' form's selection and exercise collection before searching again.
    ''' </summary>
    Private Sub PBView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim I As Short
        Dim S As String
        Dim J As Short
        Dim ViewForm As FmPatEd
        Dim ViewExercise As FmView

        J = -1

        On Error GoTo ErrorHandler

        If RBProtocols.Checked Then
            PBViewProtocols()
        Else
            If LB.Visible Then
                J = CShort(LB.SelectedIndex)
            Else
                For I = 1 To PicCount
                    If CType(ImPic(I), RasterImageViewer).BorderStyle = 0 Then
                        J = CShort(I + StartCounter - 1)
                        Exit For
                    End If
                Next I
            End If
            If J = -1 Then
                Beep()
                MsgBox("An exercise must be selected before it can be viewed.", MsgBoxStyle.OkOnly, Security.Title)
                Exit Sub
            End If
            DsExercises.MoveFirst()
            For I = 0 To J - 1
                DsExercises.MoveNext()
            Next

            If RBEdTopics.Checked Then
                FmPatEd = New FmPatEd
                FmPatEd.ViewStand = CShort(DsExercises.Fields("Text_Counter").Value)
                FmPatEd.ShowDialog()
                FmPatEd.Dispose()
                Search()
            Else
                ViewExercise = New FmView
                ViewExercise.Exercise = New CExercise(CShort(DsExercises.Fields("Exercise_Counter").Value), CStr(DsExercises.Fields("Exercise_Code").Value), IIf(NameType = "C", True, False))
                ViewExercise.Exercise.GetFromDB(True)
                ViewExercise.ForceSaveFlag = True
                ViewExercise.ShowDialog()
                If ViewExercise.DeleteFlag Then
                    FBase.ClearSelect()
                    FBase.Exercises.Clear()
                    Search()
                End If
            End If
        End If
        Exit Sub
' Error 3167 is reported as a row deleted by a user, and the search reruns. Other errors from 3001
' to 3499 show a message, and End stops the whole application. Every other error, including 340,
' resumes at the next statement.
ErrorHandler:
        If Err.Number = 340 Then
            Resume Next
        ElseIf Err.Number = 3167 Then
            MsgBox("Selected row has been deleted by user.  Updating list.", MsgBoxStyle.OkOnly, Security.Title)
            Search()
        ElseIf Err.Number > 3000 And Err.Number < 3500 Then
            MsgBox("Error in FmSearch.PBView Click. Error - " & Str(Err.Number) & ": " & (ErrorToString()), MsgBoxStyle.OkOnly, Security.Title)
            End
        Else
            Resume Next
        End If
    End Sub

    ''' <summary>
    ''' Creates Search, View/Edit and Clear, plus the paging buttons. Under 700 pixels wide they sit
    ''' at the left below the find-type group (Search at 2, View at 64, Clear at 128). Otherwise
    ''' they sit along the top right; on a 1000-wide page, Search is at 799, View at 863 and Clear
    ''' at 927. Prev and Next sit 40 pixels under Search and start disabled until a picture search
    ''' fills a page.
    ''' </summary>
    Private Sub AddButtons(ByVal TabId As Short)
        PBClear = New Button
        PBClear.AccessibleDescription = "Clear"
        PBClear.Name = "PBClear" & CStr(TabId)
        PBClear.BackColor = System.Drawing.Color.Silver
        PBClear.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBClear.Width = 63
        PBClear.Height = 39

        If TP.Width < 700 Then
            PBClear.Top = GFindType.Top + GFindType.Height + 2
            PBClear.Left = 128
        Else
            PBClear.Top = 10
            PBClear.Left = TP.Width - (PBClear.Width + 10)
        End If
        PBClear.Image = My.Resources.clear_63x39
        AddHandler PBClear.Click, AddressOf PBClear_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBClear, "Clears the Found List and all Search Criteria")
        End If
        TP.Controls.Add(PBClear)

        PBView = New Button
        PBView.AccessibleDescription = "View Edit"
        PBView.BackColor = System.Drawing.Color.Silver
        PBView.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBView.Name = "PBView" & CStr(TabId)
        PBView.Width = 63
        PBView.Height = 39
        PBView.Top = PBClear.Top
        If TP.Width < 700 Then
            PBView.Left = 64
        Else
            PBView.Left = TP.Width - PBView.Width * 2 - 11
        End If
        PBView.Image = My.Resources.view_edit_63x39
        AddHandler PBView.Click, AddressOf PBView_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBView, "View the selected exercise")
        End If
        TP.Controls.Add(PBView)

        PBSearch = New Button
        PBSearch.AccessibleDescription = "Search"
        PBSearch.BackColor = System.Drawing.Color.Silver
        PBSearch.Name = "PBSearch" & CStr(TabId)
        PBSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        PBSearch.Width = 63
        PBSearch.Height = 39
        PBSearch.Top = PBClear.Top
        If TP.Width < 700 Then
            PBSearch.Left = 2
        Else
            PBSearch.Left = TP.Width - PBSearch.Width * 3 - 12
        End If
        PBSearch.Image = My.Resources.search_63x39
        AddHandler PBSearch.Click, AddressOf PBSearch_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBSearch, "Find the exercises based upon the selected criteria")
        End If
        TP.Controls.Add(PBSearch)

        PBNext = New Button
        PBNext.AccessibleDescription = "Next"
        PBNext.BackColor = System.Drawing.Color.Silver
        PBNext.Name = "PBNext"
        PBNext.Image = My.Resources.next_70x20
        PBNext.Width = 70
        PBNext.Height = 20
        PBNext.Left = PBSearch.Left + 71
        PBNext.Top = PBSearch.Top + 40
        PBNext.Enabled = False
        AddHandler PBNext.Click, AddressOf PBNext_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBNext, "Gets the next group of found exercises")
        End If
        TP.Controls.Add(PBNext)

        PBPrev = New Button
        PBPrev.AccessibleDescription = "Previous"
        PBPrev.BackColor = System.Drawing.Color.Silver
        PBPrev.Name = "PBPrev"
        PBPrev.Image = My.Resources.back_70x20
        PBPrev.Width = 70
        PBPrev.Height = 20
        PBPrev.Left = PBSearch.Left
        PBPrev.Top = PBSearch.Top + 40
        PBPrev.Enabled = False
        AddHandler PBPrev.Click, AddressOf PBPrev_Click
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(PBPrev, "Gets the previous group of found exercises")
        End If
        TP.Controls.Add(PBPrev)
    End Sub

    ''' <summary>
    ''' Creates the found list, the protocol tree in the same rectangle, and the found-count label.
    ''' Both share the context menu; the list drags its row index as text, and the tree drags node
    ''' tags.
    ''' </summary>
    Private Sub AddLB(ByVal TabId As Short)

        LB = New ListBox
        LB.BackColor = System.Drawing.Color.Silver
        If TP.Width < 700 Then
            LB.Left = PBClear.Left + PBClear.Width + 1
            LB.Top = GFindType.Top + GFindType.Height + 1
            LB.Width = TP.Width - LB.Left - 2
        Else
            LB.Left = 10
            LB.Top = GFindType.Top + GFindType.Height + 20
            LB.Width = 474
        End If
        LB.Height = (TP.Height - LB.Top - 1)
        LB.Name = "LBSearch"
        LB.Tag = "LBSearch"
        LB.ForeColor = System.Drawing.Color.Black
        LB.ContextMenu = Menu


        AddHandler LB.SelectedIndexChanged, AddressOf LB_SelectedIndexChanged
        AddHandler LB.DoubleClick, AddressOf LB_DoubleClick

        AddHandler LB.KeyDown, AddressOf LB_KeyDown
        AddHandler LB.MouseDown, AddressOf LB_MouseDown
        AddHandler LB.GiveFeedback, AddressOf LB_GiveFeedback

        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(LB, "Double clicking or using the space bar will move the exercise to the Print List. " _
            & "Using the arrow keys on the keyboard allows quick movement through the exercises")

        End If
        TP.Controls.Add(LB)

        ' The tree stays hidden until the Protocols find type is chosen.
        TR = New TreeView()
        TR.Name = "TRProtocol" & CStr(TabId)
        TR.Top = LB.Top
        TR.Left = LB.Left
        TR.Width = LB.Width
        TR.Height = LB.Height
        TR.BackColor = System.Drawing.Color.Silver
        TR.Tag = "TRProtocol"
        TR.Visible = False
        TR.ContextMenu = Menu

        TR.ForeColor = System.Drawing.Color.Black

        AddHandler TR.AfterSelect, AddressOf TR_AfterSelect
        AddHandler TR.DoubleClick, AddressOf TR_DoubleClick
        AddHandler TR.KeyDown, AddressOf TR_KeyDown
        AddHandler TR.ItemDrag, AddressOf TR_ItemDrag
        AddHandler TR.GiveFeedback, AddressOf TR_GiveFeedback
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(TR, "Select the protocol by double clicking on it or expand the protocol by clicking " _
            & "on the plus. Individual exercises may be choosen by double clicking on the exercise")
        End If
        TP.Controls.Add(TR)

        LFound = New Label
        LFound.Text = "Found List"
        LFound.Left = GFindType.Left + GFindType.Width + 10
        LFound.Top = LB.Top - 14
        LFound.Width = 250
        LFound.Height = 13
        LFound.ForeColor = System.Drawing.Color.Black
        TP.Controls.Add(LFound)

    End Sub

    ''' <summary>
    ''' Swaps in PicCursor while a list row is dragged; TR_GiveFeedback does the same for tree
    ''' drags.
    ''' </summary>
    Private Sub LB_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        Windows.Forms.Cursor.Current = PicCursor
    End Sub


    ''' <summary>
    ''' The label and text box are placed to the right of the find-type group, so AddFindType must
    ''' run first.
    ''' </summary>
    Private Sub AddEntry(ByVal TabId As Short)
        LEntry = New Label
        LEntry.Text = "Find Text:"
        LEntry.Left = GFindType.Left + GFindType.Width + 1
        LEntry.Top = 10
        LEntry.Width = 54
        LEntry.Height = 23
        LEntry.ForeColor = System.Drawing.Color.Black
        TP.Controls.Add(LEntry)

        EN = New TextBox
        EN.Name = "EnFind" & CStr(TabId)
        EN.Top = 10
        EN.Left = LEntry.Left + LEntry.Width + 1
        EN.Width = 246
        EN.Height = 23
        EN.ForeColor = System.Drawing.Color.Black
        TP.Controls.Add(EN)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button losing the check and for the one gaining it, so
    ''' each handler acts only for the one now checked. Switching name type keeps the text
    ''' (Clear(False)), so ChangeSearchType can search again straight away.
    ''' </summary>
    Private Sub RBAnatomical_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBAnatomical.Checked Then
            NameType = "A"
            Clear(False)
            RefreshMenu()
            ChangeSearchType()
            TR.Visible = False
            GDisplayExercise.Enabled = True
        End If
    End Sub
    Private Sub RBCommon_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBCommon.Checked Then
            NameType = "C"
            Clear(False)
            RefreshMenu()
            ChangeSearchType()
            TR.Visible = False
            GDisplayExercise.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A number search starts from an empty box, since a previous name would not be a valid number.
    ''' </summary>
    Private Sub RBNumber_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBNumber.Checked Then
            Clear(True)
            RefreshMenu()
            ChangeSearchType()
            TR.Visible = False
            GDisplayExercise.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Protocols always use the list display. Checking RBName may run its handler, which shows LB,
    ''' so tree and list visibility are set after it. ChangeSearchType skips searching while
    ''' Protocols is checked, so nothing is found until Search is pressed.
    ''' </summary>
    Private Sub RBProtocols_CheckChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBProtocols.Checked Then
            SearchType = "L"
            RBName.Checked = True
            Clear(False)
            RefreshMenu()
            TR.Visible = True
            LB.Visible = False
            GDisplayExercise.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Topics use only the text list and keep the current SearchType; the display group is
    ''' disabled.
    ''' </summary>
    Private Sub RBEdTopics_CheckChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBEdTopics.Checked Then
            Clear(False)
            RefreshMenu()
            TR.Visible = False
            LB.Visible = True
            GDisplayExercise.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Creates the five find-type radio buttons. The initial check from NameType is set before each
    ''' handler is attached, so no handler runs while LB and the other controls do not exist yet.
    ''' </summary>
    Private Sub AddFindType(ByVal TabId As Short)
        GFindType = New GroupBox
        GFindType.Text = "Find Type:"
        GFindType.Left = 2
        GFindType.Top = 1
        GFindType.Width = 125
        GFindType.Height = 102
        GFindType.ForeColor = System.Drawing.Color.Black
        TP.Controls.Add(GFindType)

        RBAnatomical = New RadioButton
        RBAnatomical.Text = "Anatomical Name"
        RBAnatomical.Left = 5
        RBAnatomical.Top = 15
        RBAnatomical.Width = 115
        RBAnatomical.Height = 16
        RBAnatomical.ForeColor = System.Drawing.Color.Black
        If NameType = "A" Then RBAnatomical.Checked = True
        AddHandler RBAnatomical.CheckedChanged, AddressOf RBAnatomical_CheckedChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBAnatomical, "Search Anatomical Names")
        End If
        GFindType.Controls.Add(RBAnatomical)

        RBCommon = New RadioButton
        RBCommon.Text = "Common Name"
        RBCommon.Left = 5
        RBCommon.Top = RBAnatomical.Top + RBAnatomical.Height + 1
        RBCommon.Width = 115
        RBCommon.Height = 16
        RBCommon.ForeColor = System.Drawing.Color.Black
        If NameType = "C" Then RBCommon.Checked = True
        AddHandler RBCommon.CheckedChanged, AddressOf RBCommon_CheckedChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBCommon, "Search Common Names")
        End If
        GFindType.Controls.Add(RBCommon)

        RBNumber = New RadioButton
        RBNumber.Text = "Exercise Number"
        RBNumber.Left = 5
        RBNumber.Top = RBCommon.Top + RBCommon.Height + 1
        RBNumber.Width = 115
        RBNumber.Height = 16
        RBNumber.ForeColor = System.Drawing.Color.Black
        AddHandler RBNumber.CheckedChanged, AddressOf RBNumber_CheckedChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBNumber, "Search by Exercise Number")
        End If
        GFindType.Controls.Add(RBNumber)

        RBProtocols = New RadioButton
        RBProtocols.Text = "Protocols"
        RBProtocols.Left = 5
        RBProtocols.Top = RBNumber.Top + RBNumber.Height + 1
        RBProtocols.Width = 115
        RBProtocols.Height = 16
        RBProtocols.ForeColor = System.Drawing.Color.Black
        AddHandler RBProtocols.CheckedChanged, AddressOf RBProtocols_CheckChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBProtocols, "Search Protocols")
        End If
        GFindType.Controls.Add(RBProtocols)

        RBEdTopics = New RadioButton
        RBEdTopics.Text = "Education Topics"
        RBEdTopics.Left = 5
        RBEdTopics.Top = RBProtocols.Top + RBProtocols.Height + 1
        RBEdTopics.Width = 115
        RBEdTopics.Height = 16
        RBEdTopics.ForeColor = System.Drawing.Color.Black
        AddHandler RBEdTopics.CheckedChanged, AddressOf RBEdTopics_CheckChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBEdTopics, "Search Education Topics")
        End If
        GFindType.Controls.Add(RBEdTopics)
        ' Program E hides Education Topics and shrinks the group to end just below Protocols.
        If Security.Program = "E" Then
            GFindType.Height = RBProtocols.Top + RBProtocols.Height + 5
            RBEdTopics.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Each display handler records the new SearchType, syncs the base form's menus and re-lays out
    ''' the display, which searches again if text is present.
    ''' </summary>
    Private Sub RBName_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBName.Checked Then
            SearchType = "L"
            RefreshMenu()
            ChangeSearchType()
        End If
    End Sub
    Private Sub RBPicNames_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBPicNames.Checked Then
            SearchType = "N"
            RefreshMenu()
            ChangeSearchType()
        End If
    End Sub

    Private Sub RBPic_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If RBPic.Checked Then
            SearchType = "P"
            RefreshMenu()
            ChangeSearchType()
        End If
    End Sub

    ''' <summary>
    ''' As in AddFindType, the initial check from SearchType is set before the handler is attached.
    ''' </summary>
    Private Sub AddDisplayExercise(ByVal TabId As Short)
        GDisplayExercise = New GroupBox
        GDisplayExercise.Text = "Display Exercise:"
        GDisplayExercise.Left = EN.Left
        GDisplayExercise.Top = EN.Top + EN.Height + 2
        GDisplayExercise.Width = 246
        GDisplayExercise.Height = 38
        GDisplayExercise.ForeColor = System.Drawing.Color.Black
        TP.Controls.Add(GDisplayExercise)

        RBName = New RadioButton
        RBName.Text = "Text"
        RBName.Left = 2
        RBName.Top = 15
        RBName.Width = 45
        RBName.Height = 16
        If SearchType = "L" Then RBName.Checked = True
        AddHandler RBName.CheckedChanged, AddressOf RBName_CheckedChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBName, "Display Search List")
        End If
        GDisplayExercise.Controls.Add(RBName)

        RBPicNames = New RadioButton
        RBPicNames.Text = "Pic w/ Name"
        RBPicNames.Left = RBName.Left + RBName.Width + 2
        RBPicNames.Top = 15
        RBPicNames.Width = 90
        RBPicNames.Height = 16
        If SearchType = "N" Then RBPicNames.Checked = True
        AddHandler RBPicNames.CheckedChanged, AddressOf RBPicNames_CheckedChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBPicNames, "Display Exercise Pictures with Names")
        End If
        GDisplayExercise.Controls.Add(RBPicNames)

        RBPic = New RadioButton
        RBPic.Text = "Pic w/o Name"
        RBPic.Left = RBPicNames.Left + RBPicNames.Width + 2
        RBPic.Top = 15
        RBPic.Width = 95
        RBPic.Height = 16
        If SearchType = "P" Then RBPic.Checked = True
        AddHandler RBPic.CheckedChanged, AddressOf RBPic_CheckedChanged
        If GetReg("Bubble", "True") = "True" Then
            TTip.SetToolTip(RBPic, "Display Exercise Pictures without Names")
        End If
        GDisplayExercise.Controls.Add(RBPic)

    End Sub

    ''' <summary>
    ''' Reads this tab's row from Tabs to get its default display, default name type and caption. A
    ''' negative TabId is the built-in Find tab, with list display and anatomical names. The page is
    ''' added to the tab control here, but its controls are built later by InitTab.
    ''' </summary>
    Public Sub New(ByVal TabId As Short, ByRef TB As CTabControlCustom, ByRef Exers As CExercises)
        Dim DS As New CADORecordset

        TP = New CTabControlCustom.custom_TabPage
        TP.TabForeColor = System.Drawing.Color.Maroon
        Exercises = Exers

        Dim SQL As String
        SQL = "Select Name, Criteria, Description, DropDownFlag, MusclesFlag, "
        SQL = SQL & "PictureFlag, ProtocolFlag, MusclesGroupFlag, DefaultSearchType, "
        SQL = SQL & "DefaultNameType from Tabs where "
        SQL = SQL & "TabId = " & CStr(TabId)
        DS.Open(SQL, DB, "", False)

        SearchType = IIf(TabId < 0, "L", DS.Fields("DefaultSearchType").Value)
        NameType = IIf(TabId < 0, "A", DS.Fields("DefaultNameType").Value)

        ' TPName returns this Name: TP plus the Tabs name, or TPFind.
        TP.Name = IIf(TabId < 0, "TPFind", "TP" & DS.Fields("Name").Value)
        TP.Text = IIf(TabId < 0, "Find", DS.Fields("Name").Value)
        DS.Close()
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        TP.Tag = CStr(TabId)
        TP.BackColor = System.Drawing.Color.Silver

        TTip = New ToolTip()

        If TB.Parent.Name = "FmBase" Then
            IsFBase = True
        Else
            IsFBase = False
        End If
        BForm = TB.Parent


        TB.TabPages.Add(TP)

        _tabId = TabId
    End Sub

    ''' <summary>
    ''' Builds the controls in dependency order. The menu comes first because each list and viewer
    ''' is given it. Each group is then placed from earlier ones: entry from the find-type group,
    ''' display group from the entry box, list from the buttons, viewers from list and buttons.
    ''' ChangeSearchType then shows the list or grid parts for SearchType.
    ''' </summary>
    Public Sub InitTab() Implements ITab.InitTab
        AddMenu()

        AddFindType(_tabId)

        AddEntry(_tabId)

        AddDisplayExercise(_tabId)

        AddButtons(_tabId)

        AddLB(_tabId)

        AddPic(_tabId)

        ChangeSearchType()

        _initialized = True

    End Sub

    ''' <summary>
    ''' Shows the list and placeholder for list display, or the paging buttons for picture displays.
    ''' It then repeats the search with the current text so the results appear in the new display;
    ''' protocol searches are not repeated here.
    ''' </summary>
    Private Sub ChangeSearchType()

        If SearchType = "L" Then
            LB.Visible = True
            PHolder.Visible = True
            PBNext.Visible = False
            PBPrev.Visible = False
        Else
            LB.Visible = False
            IM.Visible = False
            PHolder.Visible = False
            PBNext.Visible = True
            PBPrev.Visible = True
        End If
        If Len(EN.Text) > 0 And Not RBProtocols.Checked Then
            Search()
        End If

    End Sub

    ''' <summary>
    ''' Shows the selected list row's picture in the large viewer. The recordset is walked to the
    ''' row's index, which relies on the list holding DsExercises' rows in order. Rows with no
    ''' picture show the placeholder.
    ''' </summary>
    Private Sub LBSearchSelect()
        Dim I As Short

        If LB.SelectedIndex = -1 Then
            Exit Sub
        End If
        If RBEdTopics.Checked Then
            Exit Sub
        End If

        If DsExercises Is Nothing Then Exit Sub

        DsExercises.MoveFirst()
        For I = 0 To LB.SelectedIndex - 1
            DsExercises.MoveNext()
        Next

        If IsDBNull(DsExercises.Fields("Picture").Value) Then
            IM.Visible = False
            PHolder.Visible = True
        Else
            GetPicture(CStr(DsExercises.Fields("Picture").Value), CStr(DsExercises.Fields("Alignment").Value))
        End If

        ' Focus returns to the list so the arrow keys keep moving through rows.
        LB.Focus()

    End Sub
    ''' <summary>
    ''' Adds search row Index to the print list. The Exercises collection and the base form's
    ''' LBSelect list are updated together: appended when Location is -1, inserted at Location
    ''' otherwise, and the new entry is selected. Topics add a CTopic; exercises add a CExercise
    ''' with picture file, alignment, and zero sets and repetitions. BuildPage and CheckOrder then
    ''' run on the updated list.
    ''' </summary>
    Public Sub MoveSearchRow(ByVal Index As Integer, ByVal Location As Short)

        Dim I As Short
        Dim Work2 As String
        Dim Cex As CExercise
        Dim Ct As CTopic

        On Error GoTo ErrHandler
        I = 0

        If Index = -1 Then Exit Sub
        If DsExercises Is Nothing Then Exit Sub

        DsExercises.MoveFirst()
        While I <> Index
            DsExercises.MoveNext()
            I = CShort(I + 1)
        End While

        If RBEdTopics.Checked Then
            If Location = -1 Then
                Ct = Exercises.AddTopic(CShort(DsExercises.Fields("Text_Counter").Value))
                Ct.Description = DsExercises.Fields("Description").value
                BForm.LBSelect.Items.Add(DsExercises.Fields("Description").Value)
            Else
                Ct = Exercises.InsertTopic(CShort(DsExercises.Fields("Text_Counter").Value), Location)
                Ct.Description = DsExercises.Fields("Description").Value
                BForm.LBSelect.Items.Insert(Location, DsExercises.Fields("Description").Value)
            End If

        Else
            If Location = -1 Then
                Cex = Exercises.AddExercise(CShort(DsExercises.Fields("Exercise_Counter").Value), DsExercises.Fields("Exercise_Code").Value, IIf(NameType = "C", True, False), -1)
            Else
                Cex = Exercises.InsertExercise(CShort(DsExercises.Fields("Exercise_Counter").Value), DsExercises.Fields("Exercise_Code").Value, Location, IIf(NameType = "C", True, False), -1)
            End If
            Cex.Picture = DsExercises.Fields("Picture").Value & ".cmp"
            Cex.Alignment = DsExercises.Fields("Alignment").Value
            Cex.Exercise_Description = ""
            Cex.Sets = 0
            Cex.Repetitions = 0
            ' The print list shows the common name when the base form's common-name item is
            ' checked and the name is longer than one character.
            If BForm._ABSearchName_1.Checked And PIC.DBLen(DsExercises.Fields("CommonName").Value) > 1 Then
                If Location = -1 Then
                    BForm.LBSelect.Items.Add(DsExercises.Fields("CommonName").Value)
                Else
                    BForm.LBSelect.Items.Insert(Location, DsExercises.Fields("CommonName").Value)
                End If
            Else
                If Location = -1 Then
                    BForm.LBSelect.Items.Add(DsExercises.Fields(0).Value)
                Else
                    BForm.LBSelect.Items.Insert(Location, DsExercises.Fields(0).Value)
                End If
            End If
        End If
        If Location = -1 Then
            BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
        Else
            BForm.LBSelect.SelectedIndex = Location
        End If

        FBase.CPicSelect.BuildPage(-1)
        Exercises.CheckOrder(BForm.LBSelect)
        LB.Focus()

        Exit Sub

' Same handling as in PBView_Click, except that a deleted row only shows the message.
ErrHandler:
        If Err.Number = 3167 Then
            MsgBox("Selected row has been deleted by user.  Updating list.", MsgBoxStyle.OkOnly, Security.Title)
        ElseIf Err.Number > 3000 And Err.Number < 3500 Then
            MsgBox("Error in MoveSearchRow. Error - " & Str(Err.Number) & ": " & ErrorToString(), MsgBoxStyle.OkOnly, Security.Title)
            End
        Else
            Resume Next
        End If

    End Sub

    Private Sub LB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        LBSearchSelect()
    End Sub

    ''' <summary>
    ''' The index goes as text to the MoveSearchRow overload that parses it.
    ''' </summary>
    Private Sub LB_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveSearchRow(CStr(LB.SelectedIndex), -1)
    End Sub
    Private Sub LB_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim KeyAscii As Short

        KeyAscii = CShort(e.KeyCode())
        ' Enter (13) or Space (32) with a row selected appends it, like a double-click.
        If ((KeyAscii = 13 Or KeyAscii = 32) And (sender.SelectedIndex > -1)) Then MoveSearchRow(CStr(LB.SelectedIndex), -1)
    End Sub
    Private Sub LB_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' DoDragDrop returns only when the drag ends. The data is the row index as text, the
            ' same form MoveSearchRow(String) accepts.
            sender.DoDragDrop(CStr(sender.SelectedIndex), DragDropEffects.Copy)
        End If
        If e.Clicks = 1 Then
            LBSearchSelect()
        ElseIf e.Clicks = 2 Then
            MoveSearchRow(CStr(LB.SelectedIndex), -1)
        End If
    End Sub


    ''' <summary>
    ''' Appends or inserts one protocol member into the print list. S is a code and counter without
    ''' the picture part. "P" plus a Standard_Text counter adds a topic; any other code adds that
    ''' exercise, tagged with ProtNum. The shown name follows the base form's common-name item, as
    ''' in MoveSearchRow.
    ''' </summary>
    Private Sub MoveProtocolItem(ByVal S As String, ByVal Location As Short, ByVal ProtNum As Short)
        Dim DS As New CADORecordset
        Dim SQL As String
        Dim Cex As CExercise
        Dim Ct As CTopic

        If S.Substring(0, 1) = "P" Then
            SQL = "Select Description, Text_Counter from Standard_Text Where "
            SQL = SQL & "Text_Counter = " & S.Substring(1)
            DS.Open(SQL, DB, 0.ToString, False)

            If Location = -1 Then
                BForm.LBSelect.Items.Add(DS.Fields("Description").Value)
                Ct = Exercises.AddTopic(CShort(DS.Fields("Text_Counter").Value))
                BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
            Else
                BForm.LBSelect.Items.Insert(Location, DS.Fields("Description").Value)
                Ct = Exercises.InsertTopic(CShort(DS.Fields("Text_Counter").Value), Location)
                BForm.LBSelect.SelectedIndex = Location
            End If
            Ct.Description = DS.Fields("Description").Value
        Else
            SQL = "Select Exercise.Exercise_Counter, Exercise.Exercise_Code, Exercise_Description, "
            SQL = SQL & "CommonName, Picture, Alignment "
            SQL = SQL & "From Exercise, Picture where Exercise.Exercise_Code = '" & S.Substring(0, 1)
            SQL = SQL & "' and Exercise.Exercise_Counter = " & S.Substring(1) & " and "
            SQL = SQL & "Exercise.Exercise_Counter = Picture.Exercise_Counter and "
            SQL = SQL & "Exercise.Exercise_Code = Picture.Exercise_Code "
            DS.Open(SQL, DB, CStr(0), False)
            ' An exercise with no Picture row is skipped and only reported in debug output.
            If DS.EOF Then
                Debug.WriteLine("Exercise not found in protocol.")
                Exit Sub
            End If

            If Location = -1 Then
                Cex = Exercises.AddExercise(CShort(DS.Fields("Exercise_Counter").Value), CStr(DS.Fields("Exercise_Code").Value), IIf(NameType = "A", False, True), ProtNum)
            Else
                Cex = Exercises.InsertExercise(CShort(DS.Fields("Exercise_Counter").Value), CStr(DS.Fields("Exercise_Code").Value), Location, IIf(NameType = "A", False, True), ProtNum)
            End If

            Cex.Picture = DS.Fields("Picture").Value & ".cmp"
            Cex.Alignment = DS.Fields("Alignment").Value
            Cex.Exercise_Description = ""
            Cex.Sets = 0
            Cex.Repetitions = 0
            If FBase._ABSearchName_1.Checked And PIC.DBLen(DS.Fields("CommonName").Value) > 1 Then
                If Location = -1 Then
                    BForm.LBSelect.Items.Add(DS.Fields("CommonName").Value)
                    BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
                Else
                    BForm.LBSelect.Items.Insert(Location, DS.Fields("CommonName").Value)
                    BForm.LBSelect.SelectedIndex = Location
                End If
            Else
                If Location = -1 Then
                    BForm.LBSelect.Items.Add(DS.Fields("Exercise_Description").Value)
                    BForm.LBSelect.SelectedIndex = BForm.LBSelect.Items.Count - 1
                Else
                    BForm.LBSelect.Items.Insert(Location, DS.Fields("Exercise_Description").Value)
                    BForm.LBSelect.SelectedIndex = Location
                End If
            End If
        End If

        FBase.CPicSelect.BuildPage(-1)
        Exercises.CheckOrder(BForm.LBSelect)
        TR.Focus()

    End Sub

    ''' <summary>
    ''' Takes a tree tag from a double-click or key press. A member tag (with "|") adds that one
    ''' member, with the protocol number from the selected node's parent. A protocol tag adds each
    ''' member in Exercise_Seq order, each with that protocol's number; for example, "P1300" passes
    ''' 1300.
    ''' </summary>
    Public Sub MoveProtocolRow(ByVal S As String, ByVal Location As Short)
        Dim DS As New CADORecordset
        Dim SQL As String
        Dim MyProtNum As Short

        If InStr(S, "|") Then
            S = S.Substring(0, InStr(S, "|") - 1)
            MyProtNum = CShort(TR.SelectedNode.Parent.Tag.Substring(1))
            MoveProtocolItem(S, Location, MyProtNum)
        Else
            SQL = "Select Exercise_Code, Exercise_Counter, Standard_Flag, Exercise_Seq, Comment "
            SQL = SQL & "from Protocol where Protocol_Counter = " & S.Substring(1)
            SQL = SQL & " order by Exercise_Seq "

            DS.Open(SQL, DB, CStr(0), False)


            While Not DS.EOF
                If DS.Fields("Standard_Flag").Value Then
                    MoveProtocolItem("P" & DS.Fields("Exercise_Counter").Value, Location, CShort(S.Substring(1)))
                Else
                    MoveProtocolItem(DS.Fields("Exercise_Code").Value & CStr(DS.Fields("Exercise_Counter").Value), Location, CShort(S.Substring(1)))
                End If
                ' Each non-empty member comment overwrites Exercises.Comment, so the last one in
                ' sequence order is kept.
                If Not IsDBNull(DS.Fields("Comment").Value) Then
                    If Len(DS.Fields("Comment").Value) > 0 Then
                        Exercises.Comment = DS.Fields("Comment").Value
                    End If
                End If
                DS.MoveNext()
            End While
        End If

    End Sub

    ''' <summary>
    ''' The selected node's tag decides between adding one member and a whole protocol.
    ''' </summary>
    Private Sub TR_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        MoveProtocolRow(TR.SelectedNode.Tag, -1)
    End Sub

    Private Sub TR_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim KeyAscii As Short

        KeyAscii = CShort(e.KeyCode())
        If ((KeyAscii = 13 Or KeyAscii = 32) And Not (TR.SelectedNode Is Nothing)) Then MoveProtocolRow(TR.SelectedNode.Tag, -1)
    End Sub

    Private Sub TR_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs)
        ' The drag data is the dragged node's tag, in the same formats MoveProtocolRow reads.
        TR.DoDragDrop(e.Item.tag, DragDropEffects.Copy)
    End Sub
    Private Sub TR_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        Windows.Forms.Cursor.Current = PicCursor
    End Sub

    ''' <summary>
    ''' Fills the thumbnail list with a protocol node's children. Exercise members load the file
    ''' PicPath plus the upper-cased picture name plus .cmp. Standard text members get a white 57 by
    ''' 57 image with the node text drawn in small Arial. Each item keeps the child's tag in Tag and
    ''' the protocol's tag in Text, which IMList_DoubleClick and PBViewProtocols read back.
    ''' </summary>
    Private Sub PopulateProtocolPics(ByRef N As TreeNode)

        Dim AFont As Font
        Dim AGraphics As System.Drawing.Graphics
        Dim NewPic As Leadtools.RasterImage
        Dim J As Short
        Dim NewPicItem As Leadtools.WinForms.RasterImageListItem
        Dim NC As Short
        Dim NRect As New System.Drawing.Rectangle
        Dim S As String
        Dim GPH As RasterImageGdiPlusGraphicsContainer

        ' GetNodeCount(True) counts all descendants. A member node has none, so selecting a
        ' standard text member shows the placeholder.
        NC = CShort(N.GetNodeCount(True))

        If NC = 0 Then
            PHolder.Visible = True
            ImList.Visible = False
            IM.Visible = False
        Else
            IM.Visible = False
            PHolder.Visible = False
            ImList.Visible = True

            ImList.Items.Clear()
            For J = 0 To CShort(NC - 1)
                S = N.Nodes(J).Tag
                If S.Substring(0, 1) = "P" Then
                    NewPic = New RasterImage(RasterMemoryFlags.Conventional, ImList.ItemSize.Width, ImList.ItemSize.Height, 16, RasterByteOrder.Bgr, RasterViewPerspective.BottomLeft, Nothing, IntPtr.Zero, 0)
                    GPH = NewPic.CreateGdiPlusGraphics
                    AGraphics = GPH.Graphics
                    AGraphics.FillRectangle(System.Drawing.Brushes.White, 0, 0, ImList.ItemSize.Width, ImList.ItemSize.Height)

                    NRect.X = 2
                    NRect.Y = 2
                    NRect.Width = ImList.ItemSize.Width - 4
                    NRect.Height = ImList.ItemSize.Height - 4

                    AFont = New Drawing.Font("Arial", 6)
                    AGraphics.DrawString(N.Nodes(J).Text, AFont, System.Drawing.Brushes.Black, NRect)
                    NewPicItem = New RasterImageListItem(NewPic, 1, "")
                    AGraphics.Dispose()
                    AFont.Dispose()
                    GPH.Dispose()

                Else
                    ' Keeps only the text after "|", which is the picture name.
                    S = S.Substring(InStr(S, "|"))
                    S = S.ToUpper
                    S = PicPath & S & ".cmp"
                    NewPicItem = New RasterImageListItem(PIC.LoadPic(S, ImList.ItemSize), 1, "")
                End If
                NewPicItem.Tag = N.Nodes(J).Tag
                NewPicItem.Text = N.Tag

                ImList.Items.Add(NewPicItem)
            Next J
        End If

    End Sub
    ''' <summary>
    ''' Protocol nodes and standard text members go to the thumbnail list. An exercise member shows
    ''' its picture in the large viewer, with the last character of the picture name, upper-cased,
    ''' as the alignment letter. For example, tag "A15|pic12v" shows pic12v with alignment V.
    ''' </summary>
    Private Sub TR_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
        Dim S As String
        Dim A As String
        S = e.Node.Tag
        If (InStr(S, "|") = 0) Or (S.Substring(0, 1) = "P") Then
            Me.PopulateProtocolPics(e.Node)
            Exit Sub
        End If
        A = S.Substring(Len(S) - 1, 1)
        A = A.ToUpper
        GetPicture(S.Substring(InStr(S, "|")), A)
    End Sub

    ''' <summary>
    ''' Loads picture P (a name without .cmp) into the large viewer. The viewer is sized to the area
    ''' right of the list in the wide layout, or under the paging buttons in the narrow one.
    ''' Alignment V gives a 5:8 portrait, H an 8:5 landscape, and anything else a square, each as
    ''' large as fits and centered.
    ''' </summary>
    Public Sub GetPicture(ByVal P As String, ByVal A As String)
        Dim H As Integer
        Dim W As Integer
        Dim Left As Integer
        Dim Top As Integer


        If IsDBNull(P) Then
            IM.Visible = False
            ImList.Visible = False
            PHolder.Visible = True
        Else
            PHolder.Visible = False
            ImList.Visible = False
            IM.Visible = True
            If PBSearch.Left < 20 Then
                W = PBClear.Left + PBClear.Width - 2
                H = TP.Height - PBNext.Top - PBNext.Height - 2
                Left = 1
                Top = PBNext.Top + PBNext.Height + 1
            Else
                W = TP.Width - (LB.Left + LB.Width + 10)
                H = TP.Height - LB.Top - 5
                Left = LB.Left + LB.Width + 5
                Top = LB.Top
            End If
            ' For example, with W 300 and H 600, 375 exceeds 300, so the height becomes 480, the
            ' top moves down 60, and the viewer is 300 by 480.
            If A = "V" Then
                If H * 0.625 > W Then
                    Top = CInt(Top + (H - (W * 1.6)) \ 2)
                    H = CInt(W * 1.6)
                End If


                IM.Height = H
                IM.Width = CInt(H * 0.625)
                IM.Left = CInt(Left + (W - (H * 0.625)) \ 2)
                IM.Top = Top

            ElseIf A = "H" Then

                ' For example, with W 400 and H 200, 250 exceeds 200, so the width becomes 320 and
                ' the left moves right 40, giving 320 by 200.
                If W * 0.625 > H Then
                    Left = CInt(Left + (W - (H * 1.6)) \ 2)
                    W = CInt(H * 1.6)
                End If
                IM.Height = CInt(W * 0.625)
                IM.Width = W
                IM.Left = Left
                IM.Top = CInt(Top + (H - (W * 0.625)) \ 2)
            Else
                If W > H Then
                    IM.Height = H
                    IM.Width = H
                    IM.Left = Left + (W - H) \ 2
                    IM.Top = Top
                Else
                    IM.Height = W
                    IM.Width = W
                    IM.Left = Left
                    IM.Top = Top + (H - W) \ 2
                End If
            End If

            ' If the file cannot be loaded, the placeholder is shown instead.
            If Not PIC.LoadPic(IM, PicPath & P & ".cmp") Then
                IM.Visible = False
                ImList.Visible = False
                PHolder.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Accepts an index as plain digits or with a one-character prefix, so "12" and "U12" both add
    ''' row 12; anything else is ignored.
    ''' </summary>
    Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow
        If Not IsNumeric(S) AndAlso Not IsNumeric(Mid(S, 2)) Then Exit Sub
        If IsNumeric(S) Then
            MoveSearchRow(CInt(S), Location)
            Exit Sub
        End If
        MoveSearchRow(CInt(S.Substring(1, Len(S) - 1)), Location)
    End Sub

    ''' <summary>
    ''' A border of None marks the selected picture, so clicking it again does nothing.
    ''' </summary>
    Private Sub ImPic_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        If eventSender.BorderStyle = 0 Then Exit Sub
        SelectPicture(eventSender)
        eventSender.Focus()
    End Sub

    ''' <summary>
    ''' The left button starts a drag that carries the record index: StartCounter plus the slot
    ''' taken from the viewer name. "A12" gives slot 12; for "A7" the last two characters are not
    ''' numeric, so only the last one is used. After the drag, the click count decides between
    ''' appending (double click) and selecting (single click).
    ''' </summary>
    Private Sub ImPic_MouseDown(ByVal eventSender As Object, ByVal e As MouseEventArgs)
        Dim S As String

        If e.Button = Windows.Forms.MouseButtons.Left Then
            S = eventSender.Name.SubString(Len(eventSender.Name) - 2, 2)
            If IsNumeric(S) Then
                eventSender.DoDragDrop(CStr(StartCounter + CInt(S)), DragDropEffects.Copy)
            Else
                eventSender.DoDragDrop(CStr(StartCounter + CInt(S.Substring(1, 1))), DragDropEffects.Copy)
            End If
            If e.Clicks = 2 Then
                ImPic_DblClick(eventSender, e)
            ElseIf e.Clicks = 1 Then
                ImPic_ClickEvent(eventSender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The large viewer shows the selected list row, so its drag and double-click use the list
    ''' index.
    ''' </summary>
    Private Sub Im_MouseDown(ByVal eventSender As Object, ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            LB.DoDragDrop(CStr(LB.SelectedIndex), DragDropEffects.Copy)
        End If
        If e.Clicks = 2 Then
            Im_DblClick(eventSender, e)
        End If
    End Sub

    Private Sub Im_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        MoveSearchRow(CStr(LB.SelectedIndex), -1)
    End Sub

    Private Sub ImPic_DblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim S As String

        S = eventSender.Name.SubString(Len(eventSender.Name) - 2, 2)
        If IsNumeric(S) Then
            MoveSearchRow(CStr(StartCounter + CInt(S)), -1)
        Else
            MoveSearchRow(CStr(StartCounter + CInt(S.Substring(1, 1))), -1)
        End If
    End Sub

    ''' <summary>
    ''' Enter or Space on a focused grid picture appends its record, with the index derived from the
    ''' name as in ImPic_MouseDown.
    ''' </summary>
    Private Sub ImPic_KeyDownEvent(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim S As String
        If eventArgs.KeyCode = Keys.Return Or eventArgs.KeyCode = Keys.Space Then
            S = eventSender.Name.SubString(Len(eventSender.Name) - 2, 2)
            If IsNumeric(S) Then
                MoveSearchRow(CStr(StartCounter + CInt(S)), -1)
            Else
                MoveSearchRow(CStr(StartCounter + CInt(S.Substring(1, 1))), -1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only hides grid pictures and labels; they stay in ImPic and LPic for PopulatePictures to
    ''' reuse.
    ''' </summary>
    Private Sub PicturesClear()
        Dim Ctrl As Windows.Forms.Control
        For Each Ctrl In TP.Controls
            If Ctrl.Tag = "ImPic" Or Ctrl.Tag = "LPic" Then Ctrl.Visible = False
        Next

    End Sub

    ''' <summary>
    ''' Lays out one grid page from DsExercises, starting at record Start, and returns True when the
    ''' page reaches the last record. Cells are 115 pixels high with names and 100 without. For
    ''' example, 850 wide and 460 high without names gives 4 rows of 8 (CountH 32), cells 106 square
    ''' and 7 pixels between rows. Viewers and labels are reused by key and created on first use.
    ''' </summary>
    Public Function PopulatePictures(ByRef Start As Short) As Boolean
        Dim F As Short
        Dim I As Short
        Dim H As Short
        Dim W As Short
        Dim L As Short
        Dim T As Short
        Dim CW As Short
        Dim CH As Short
        Dim CT As Short
        Dim CountP As Short
        Dim CountH As Short
        Dim CountV As Short
        Dim Offsety As Short
        Dim W1 As Short
        Dim H1 As Short
        Dim T1 As Short
        Dim L1 As Short
        Dim TabNum As Short

        Dim ST As String

        Dim IsCName As Boolean
        Dim OnPic As Short
        Dim IsLast As Boolean
        Dim RIM As RasterImageViewer
        Dim L2 As Label

        IsCName = CBool(IIf(SearchType = "N", True, False))
        OnPic = 1

        PicturesClear()

        CW = CShort(TP.Width)

        If PBSearch.Left < 20 Then
            T = CShort(PBNext.Top + PBNext.Height + 1)
        Else
            T = CShort(LFound.Top + LFound.Height + 1)
        End If
        CH = CShort((TP.Height - T - 1))
        If IsCName Then
            CountV = CShort(CH \ 115)
            ' CountH is the total number of slots on the page; CountH / CountV, used below, is the
            ' number per row.
            CountH = CShort((CW \ 115) * CountV)
        Else
            CountV = CShort(CH \ 100)
            CountH = CShort((CW \ 100) * CountV)
        End If

        PicCount = CShort(CountH)

        If IsCName Then
            Offsety = 15
        Else
            Offsety = 0
        End If
        ' Cells are square: the row height less the label strip, shrunk to fit the width if a row
        ' would be too wide. L and CT are the even gaps left between columns and between rows.
        H = CShort((CH / CountV) - Offsety)

        If (H * (CountH / CountV)) > CW Then
            W = CShort(CW / (CountH / CountV))
            H = W
        Else
            W = H
        End If
        L = CShort((CW - (W * (CountH / CountV))) / ((CountH / CountV) + 1))
        CT = CShort((CH - ((H * CountV) + (Offsety * CountV))) / (CountV + 1))

        I = 0

        If DsExercises Is Nothing Then
            Exit Function
        End If
        DsExercises.MoveFirst()
        ' Walks to the first record of the page.
        While I <> Start
            DsExercises.MoveNext()
            I = CShort(I + 1)
        End While

        I = 0
        CountP = 0
        While Not DsExercises.EOF And (I <> CountH)
            ' F is the column within the current row CountP.
            F = CShort(I - (CountP * (CountH / CountV)))
            ' A Collection lookup throws for a missing key, which is how a slot that does not
            ' exist yet is detected and created.
            Try
                RIM = CType(ImPic("A" + CStr(I + (CInt(TabNum) * 100))), RasterImageViewer)
            Catch ex As Exception
                RIM = New RasterImageViewer
                RIM.Parent = TP
                RIM.Tag = "ImPic"
                RIM.Name = "A" + CStr(I + (CInt(TabNum) * 100))
                RIM.AutoScroll = False
                RIM.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                RIM.SizeMode = Leadtools.RasterPaintSizeMode.FitAlways
                RIM.ContextMenu = Menu
                AddHandler RIM.Click, AddressOf ImPic_ClickEvent
                AddHandler RIM.MouseDown, AddressOf ImPic_MouseDown
                AddHandler RIM.DoubleClick, AddressOf ImPic_DblClick
                AddHandler RIM.KeyDown, AddressOf ImPic_KeyDownEvent

                ImPic.Add(RIM, "A" & CStr(I + (CInt(TabNum) * 100)))
            End Try
            ' H pictures take the full cell width and 5/8 of it in height, centered vertically; V
            ' pictures do the reverse, centered horizontally; others fill the square. For example,
            ' W 106 gives an H picture 66 high, since 265 \ 4 is 66.
            If DsExercises.Fields("Alignment").Value = "H" Then
                W1 = W
                H1 = CShort((W * 2.5) \ 4)
                L1 = CShort((F * W) + (L * (F + 1)) + OnPic)
                T1 = CShort(T + (CountP * (H + Offsety)) + CT * (CountP + 1) + (H - H1) / 2)
            ElseIf DsExercises.Fields("Alignment").Value = "V" Then
                H1 = H
                W1 = CShort((W * 2.5) \ 4)
                T1 = CShort((T + ((CountP * (H + Offsety))) + CT * (CountP + 1)))
                L1 = CShort((F * W) + (L * (F + 1)) + (W - W1) \ 2 + OnPic)
            Else
                H1 = H
                W1 = W
                T1 = CShort((T + ((CountP * (H + Offsety))) + CT * (CountP + 1)))
                L1 = CShort((F * W) + (L * (F + 1)) + OnPic)
            End If

            ' The text is the common name when NameType is C and the name is longer than one
            ' character, otherwise the description. Without name labels it becomes the picture's
            ' tooltip.
            If NameType = "C" And PIC.DBLen(DsExercises.Fields("CommonName").Value) > 1 Then
                ST = CStr(DsExercises.Fields("CommonName").Value)
            Else
                ST = CStr(DsExercises.Fields(0).Value)
            End If

            With RIM
                .Height = H1
                .Width = W1
                .Top = T1
                .Left = L1
                If IsCName Then
                    TTip.SetToolTip(RIM, "")
                Else
                    TTip.SetToolTip(RIM, ST)
                End If

                ' An exercise without a picture keeps an empty bordered viewer.
                If Not IsDBNull(DsExercises.Fields("Picture").Value) Then
                    PIC.LoadPic(RIM, PicPath & DsExercises.Fields("Picture").Value & ".cmp")
                Else
                    .BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    .Image = Nothing
                End If
                .Visible = True
                .Refresh()
            End With


            If IsCName Then
                Try
                    L2 = CType(LPic("A" + CStr(I + (CInt(TabNum) * 100))), Label)
                Catch ex As Exception
                    L2 = New Label
                    LPic.Add(L2, "A" & CStr(I + (CInt(TabNum) * 100)))
                End Try

                With L2
                    .Height = Offsety
                    .Width = CShort(W + L) - 4
                    ' The label sits just under its picture row, spans the cell plus a gap, and is
                    ' Offsety high.
                    .Top = T + H * (CountP + 1) + CT * (CountP + 1) + CShort(Offsety * CountP)
                    .Left = CInt(((F * W) + (L * (F + 1))) - (L / 2) + 2 + OnPic)
                    .Visible = True
                    .Parent = TP
                    .Text = ST
                    .Tag = "LPic"
                    .ForeColor = System.Drawing.Color.Black
                    TTip.SetToolTip(L2, ST)
                    .BackColor = ColorTranslator.FromOle(&HC0C0C0)
                End With
            End If

            DsExercises.MoveNext()
            I = CShort(I + 1)
            ' The row counter advances after each full row; with 8 per row, it advances at I = 8,
            ' 16 and 24.
            If I Mod (CountH / CountV) = 0 And I > 0 Then CountP = CShort(CountP + 1)
        End While

        ' EOF here means no record is left for a next page.
        If DsExercises.EOF Then
            IsLast = True
        Else
            IsLast = False
        End If


        ' Each new page starts with no picture selected.
        SelectPicture(Nothing)

        Return IsLast

    End Function


    ''' <summary>
    ''' Marks ImPicHolder as the selected grid picture: its border becomes None and a red frame is
    ''' drawn into its image. Any other picture still marked None gets its border back and a white
    ''' frame drawn over the red one. With Nothing, every picture is deselected. PBView_Click and
    ''' ImPic_ClickEvent test this border to find the selection.
    ''' </summary>
    Public Sub SelectPicture(ByRef ImPicHolder As RasterImageViewer)
        Dim NewPicItem As Windows.Forms.Control
        Dim GPH As RasterImageGdiPlusGraphicsContainer
        For Each NewPicItem In TP.Controls
            If NewPicItem.Tag = "ImPic" Then
                If ImPicHolder Is Nothing Then
                    If CType(NewPicItem, RasterImageViewer).BorderStyle = Windows.Forms.BorderStyle.None Then
                        CType(NewPicItem, RasterImageViewer).BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                        If CType(NewPicItem, RasterImageViewer).Image Is Nothing Then Continue For
                        GPH = CType(NewPicItem, RasterImageViewer).Image.CreateGdiPlusGraphics
                        Dim A As System.Drawing.Graphics = GPH.Graphics
                        A.DrawRectangle(System.Drawing.Pens.White, 0, 0, NewPicItem.Width - 1, NewPicItem.Height - 1)
                        A.Dispose()
                        GPH.Dispose()
                    End If
                ElseIf NewPicItem.Name = ImPicHolder.Name Then
                    CType(NewPicItem, RasterImageViewer).BorderStyle = Windows.Forms.BorderStyle.None
                    If CType(NewPicItem, RasterImageViewer).Image Is Nothing Then Continue For
                    GPH = CType(NewPicItem, RasterImageViewer).Image.CreateGdiPlusGraphics
                    Dim A As System.Drawing.Graphics = GPH.Graphics

                    A.DrawRectangle(System.Drawing.Pens.Red, 0, 0, NewPicItem.Width - 1, NewPicItem.Height - 1)
                    A.Dispose()
                    GPH.Dispose()
                ElseIf CType(NewPicItem, RasterImageViewer).BorderStyle = Windows.Forms.BorderStyle.None Then
                    CType(NewPicItem, RasterImageViewer).BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    If CType(NewPicItem, RasterImageViewer).Image Is Nothing Then Continue For
                    GPH = CType(NewPicItem, RasterImageViewer).Image.CreateGdiPlusGraphics
                    Dim A As System.Drawing.Graphics = GPH.Graphics
                    A.DrawRectangle(System.Drawing.Pens.White, 0, 0, NewPicItem.Width - 1, NewPicItem.Height - 1)
                    A.Dispose()
                    GPH.Dispose()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Advances one page. Next is disabled once the page reaches the last record, and Prev is
    ''' enabled.
    ''' </summary>
    Private Sub PBNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SelectPicture(Nothing)
        StartCounter = CShort(StartCounter + PicCount)
        If PopulatePictures(StartCounter) Then eventSender.Enabled = False
        PBPrev.Enabled = True
    End Sub
    ''' <summary>
    ''' Steps back one page. Prev is disabled on the first page, and Next is enabled because later
    ''' records exist.
    ''' </summary>
    Private Sub PBPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SelectPicture(Nothing)
        StartCounter = CShort(StartCounter - PicCount)
        PopulatePictures(StartCounter)
        If StartCounter = 0 Then eventSender.Enabled = False
        PBNext.Enabled = True

    End Sub
    ''' <summary>
    ''' Fits the tab to the new rectangle. In the wide layout, content is centered once the page is
    ''' wider than 750; for example, 1050 wide shifts it right by 150. In the narrow layout, list
    ''' and tree stretch to fill the page. In the picture displays (paging buttons visible) with
    ''' text entered, Search runs again so the grid is laid out for the new size.
    ''' </summary>
    Public Sub Resize(ByVal R As System.Drawing.Rectangle) Implements ITab.Resize
        If Not _initialized Then Exit Sub

        Dim I As Integer
        TP.Size = R.Size
        If PBSearch.Left > 20 Then
            I = (R.Width - 750) \ 2
            If I < 0 Then I = 0
            LB.Height = TP.Height - LB.Top - 1
            LB.Left = 10 + I
            TR.Height = LB.Height
            TR.Left = LB.Left

            GFindType.Left = 10 + I
            LFound.Left = GFindType.Left + GFindType.Width + 10
            LEntry.Left = GFindType.Left + GFindType.Width + 10
            EN.Left = LEntry.Left + LEntry.Width + 10
            PBSearch.Left = EN.Left + EN.Width + 10
            PBView.Left = PBSearch.Left + PBSearch.Width + 1
            PBClear.Left = PBView.Left + PBView.Width + 1
            PBPrev.Left = PBSearch.Left
            PBNext.Left = PBPrev.Left + PBPrev.Width + 1
            GDisplayExercise.Left = EN.Left
            PHolder.Left = LB.Left + LB.Width + 10
            PHolder.Top = LB.Top
            ' The placeholder is kept at least as tall as it is wide.
            If PHolder.Width > PHolder.Height Then
                PHolder.Height = PHolder.Width
            End If
            IM.Left = PHolder.Left
            IM.Top = PHolder.Top
            ImList.Top = PBSearch.Top + PBSearch.Height + 1
            ImList.Height = R.Height - ImList.Top - 1
            ImList.Left = LB.Left + LB.Width + 1
            ImList.Width = R.Width - ImList.Left - 1
        Else
            LB.Width = TP.Width - LB.Left - 2
            LB.Height = TP.Height - LB.Top - 2
            TR.Width = LB.Width
            TR.Height = LB.Height


            PHolder.Left = 1
            PHolder.Width = LB.Left - 20
            PHolder.Height = PHolder.Width
            PHolder.Top = PBView.Top + PBView.Height + 5

            ImList.Top = PBSearch.Top + PBSearch.Height + 1
            ImList.Height = R.Height - ImList.Top - 1

            ImList.Left = 1
            ImList.Width = LB.Left - 2

        End If
        If PBNext.Visible = True And Len(Trim(EN.Text)) > 0 Then Search()
    End Sub

    ''' <summary>
    ''' Returns the Search button, so a form that uses it as its accept button searches when Enter
    ''' is pressed.
    ''' </summary>
    Public Function GetAcceptButton() As Button Implements ITab.GetAcceptButton
        GetAcceptButton = PBSearch
    End Function


    Public Sub LBFocus() Implements ITab.LBFocus

        LB.Focus()

    End Sub

    Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType

    End Sub

End Class
