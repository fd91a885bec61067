Partial Friend Class FmBase
    Inherits System.Windows.Forms.Form

    Private Sub FmBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim W As FmWMsg

        IsInitializing = True
        Me.Text = Security.Title
        ' Saved bounds are applied only when a numeric Width was stored; on a first run the
        ' designer size stays. The other values fall back to 0 or to the current size when
        ' missing.
        If IsNumeric(GetReg("Width", "")) Then
            Me.SetBounds(Val(GetReg("X", 0)), Val(GetReg("Y", 0)), Val(GetReg("Width", Me.Width)), Val(GetReg("Height", Me.Height)))
        End If
        Me.WindowState = FormWindowState.Normal

        Exercises = New CExercises
        ' Quick Print prints the topics through this hidden text control.
        TX = New TXTextControl.TextControl
        TX.Visible = False
        Controls.Add(TX)
        ' CTabs and CTabs2 get the same Exercises object, so both tab sets and CPicSelect work on
        ' one shared program rather than on copies.
        CTabs = New CTabs(TBMain, Me, Exercises, True)
        ' The search groups measure themselves on their pages, which must then have the tab
        ' control's window to sit in; ShowList hides it again in Print List.
        TBMain2.Visible = True
        CTabs2 = New CTabs(TBMain2, Me, Exercises, True)
        CPicSelect = New CPicSelect(TBPage)
        CmPerPage.SelectedIndex = 3
        CPicSelect.BuildPage(Exercises, PerPage)

        'favorites, in the order ABUser_Click walks DsPractitioner
        ABFavorites.MenuItems.Add("All Users", AddressOf ABUser_Click)
        ' "All Users" is item 0, so practitioner row n (from 0) becomes menu item n + 1.
        DsPractitioner.MoveFirst()
        Do Until DsPractitioner.EOF
            ABFavorites.MenuItems.Add(DsPractitioner.Fields("Practitioner_Name").Value, AddressOf ABUser_Click)
            DsPractitioner.MoveNext()
        Loop

        ABRegister.Visible = Security.Demo
        ABRegNewMod.Visible = Not Security.Demo And Security.Program = "E"
        ABRegLine.Visible = ABRegNewMod.Visible
        ABTranslate.Visible = GetReg("Translate", "False") = "True"
        ABStatistics.Visible = ABTranslate.Visible
        ABReview.Visible = GetReg("Review", "False") = "True"
        ABMaintainTabs.Visible = GlobalMaster
        ABMatrix.Visible = GetReg("Matrix", "False") = "True"
        ' The Office value is compared in upper case and defaults to MASTER when unset, so the
        ' facility menu shows whenever Matrix is on and no other office is stored.
        ABFacility.Visible = ABMatrix.Visible And (UCase(GetReg("Office", "MASTER")) = "MASTER" Or UCase(GetReg("Office", "MASTER")) = "ADMIN")
        ABHolder6.Visible = ABFacility.Visible
        ' Any one of the three flags shows the menu; ABChooseFacility_Click then picks the Physio
        ' path if that flag is set and the other path otherwise.
        ABChooseFacility.Visible = GetReg("Privavo", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True"
        ABChooseFacilityLine.Visible = ABChooseFacility.Visible
        ABLogin.Visible = GetReg("PPassword", "False") = "True"
        ABLogout.Visible = ABLogin.Visible
        ABLoginSeperator.Visible = ABLogin.Visible
        ABTherabandTabs.Visible = Security.Program = "T" Or Security.Program = "B"
        ABTherabandTabs.Checked = ABTherabandTabs.Visible
        ABExerciseProTabs.Visible = ABTherabandTabs.Visible
        ABActiveCareTabs.Visible = ABTherabandTabs.Visible
        ABExpertTabs.Visible = ABTherabandTabs.Visible
        ABTabsLine.Visible = ABTherabandTabs.Visible
        TBarMain.Visible = GetReg("HideToolbar", "False") <> "True"
        TBMain.Multiline = GetReg("Multiline", "True") = "True"
        ToolTip1.Active = GetReg("Bubble", "True") = "True"
        ' The bold headings take the height their font needs here; cut short, they show no text.
        LSelected.AutoSize = True : LSearch.AutoSize = True : LSearchOptions.AutoSize = True

        ' ShowList runs before SetTab and RefreshMenu, because RefreshMenu picks the tab set by
        ' TBMain.Visible, which ShowList sets.
        If GetReg("List", "False") = "True" Then
            ShowList(True)
        Else
            ShowList(False)
        End If
        ' Both tab sets select the same saved tab name, with "Body Area" as the default, so
        ' switching views keeps the same search.
        CTabs.SetTab(GetReg("SearchTab", "Body Area"))
        CTabs2.SetTab(GetReg("SearchTab", "Body Area"))
        RefreshMenu()
        IsInitializing = False
        ' The resize events raised during load were skipped, so this call does the first full
        ' layout, now with IsInitializing cleared.
        ResizeScreen()

        ' Start-up tips, as FmWMsg offers them.
        If GetReg("Tool", "True") = "True" Then
            W = New FmWMsg
            W.wMsg = "S"
            W.Show(Me)
        End If
        ' The help tip shows when it is enabled and HelpTip holds no date or a date already
        ' reached; a future date postpones it.
        If GetReg("ShowHelpTip", "True") = "True" And (Not IsDate(GetReg("HelpTip", "")) OrElse Now >= CDate(GetReg("HelpTip", ""))) Then
            WarningMessage("H")
        End If
        If Security.Demo Then WarningMessage("A")
    End Sub

    ''' <summary>
    ''' The pictures per page that CmPerPage shows, e.g. 12 from "12-page" and 4 from "4 - page".
    ''' </summary>
    Private ReadOnly Property PerPage() As Short
        Get
            Return CShort(Val(CmPerPage.Text.Substring(0, 2)))
        End Get
    End Property

    Private Sub FmBase_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The layout is skipped while minimized, because ClientSize is then too small to use.
        If Not IsInitializing AndAlso WindowState <> FormWindowState.Minimized AndAlso CTabs IsNot Nothing Then ResizeScreen()
    End Sub

    ''' <summary>
    ''' Lays out the print list (TBMain below the list) or the print layout (TBMain2 on the left,
    ''' the pages on the right) in the current client area.
    ''' </summary>
    Friend Sub ResizeScreen()
        ' Top is the height the toolbar takes, so everything below shifts up by it when the
        ' toolbar is hidden.
        Dim Top As Integer = IIf(TBarMain.Visible, TBarMain.Height, 0)
        Dim W As Integer = ClientSize.Width
        Dim H As Integer = ClientSize.Height

        ' A client area under 200 pixels either way keeps the previous layout, which prevents
        ' negative widths such as W - 387.
        If CTabs Is Nothing Or W < 200 Or H < 200 Then Exit Sub
        If TBMain.Visible Then
            LSelected.Top = Top + 1
            ' The list fills the width except 387 pixels for the buttons and picture frame. For
            ' example, W = 1000 gives a width of 613, LBSelect.Right = 621 and PBUp.Left = 630,
            ' while GPicHolder sits at 862. Its height runs down to Top + 110, where PLine starts.
            LBSelect.SetBounds(8, LSelected.Bottom, W - 387, Top + 110 - LSelected.Bottom)
            PBUp.Left = LBSelect.Right + 9
            PBDelete.SetBounds(PBUp.Left, Top + 37, 63, 39)
            PBDown.Left = PBUp.Left
            PBUp.Top = Top + 7
            PBDown.Top = Top + 80
            PBEdit.SetBounds(PBUp.Right + 40, Top + 16, 63, 39)
            CBPrintBlank.SetBounds(PBEdit.Left, Top + 64, 56, 30)
            PBPrint.SetBounds(PBEdit.Right + 9, Top + 16, 63, 39)
            PBClear.SetBounds(PBPrint.Left, Top + 56, 63, 39)
            GPicHolder.SetBounds(W - 138, Top + 8, 106, 96)
            ' The picture is placed relative to GPicHolder, which has just moved, so the selection
            ' handler runs again to re-place ImPic.
            LBSelect_SelectedIndexChanged(LBSelect, Nothing)
            PLine.SetBounds(0, Top + 110, W, 26)
            ' TBMain fills the rest of the height. For example, with Top = 40 and H = 700, PLine
            ' spans 150 to 176 and TBMain gets 523 pixels.
            TBMain.SetBounds(0, PLine.Bottom + 1, W, H - PLine.Bottom - 1)
            CTabs.Resize()
        Else
            PLine.SetBounds(0, Top, W, 26)
            ' In the print layout the search tabs keep a fixed width of 475, and TBPage takes
            ' whatever width remains to the right.
            TBMain2.SetBounds(0, PLine.Bottom + 1, 475, H - PLine.Bottom - 1)
            TBPage.SetBounds(TBMain2.Right, PLine.Bottom + 1, W - TBMain2.Right, H - PLine.Bottom - 1)
            CmPerPage.Top = PLine.Top + 2
            CmPerPage.Left = LSearchOptions.Left - CmPerPage.Width - 8
            CTabs2.Resize()
        End If
    End Sub

    ''' <summary>
    ''' True shows the print list with the search tabs across the bottom; False the print layout.
    ''' </summary>
    Private Sub ShowList(ByVal L As Boolean)
        TBMain.Visible = L
        LBSelect.Visible = L
        LSelected.Visible = L
        PBUp.Visible = L
        PBDown.Visible = L
        PBDelete.Visible = L
        PBEdit.Visible = L
        PBPrint.Visible = L
        PBClear.Visible = L
        CBPrintBlank.Visible = L
        GPicHolder.Visible = L
        ImPic.Visible = False
        TBMain2.Visible = Not L
        TBPage.Visible = Not L
        CmPerPage.Visible = Not L
        ABSearchScreen0.Checked = L
        ABSearchScreen1.Checked = Not L
        BBHorizontal.Pushed = L
        BBVertical.Pushed = Not L
        ' CBTabs and CBVisual are kept opposite, and each is set only when it differs, so no
        ' needless CheckedChanged is raised. Their handlers then find the tab set already visible
        ' and do nothing more.
        If CBTabs.Checked <> L Then CBTabs.Checked = L
        If CBVisual.Checked = L Then CBVisual.Checked = Not L
        If L Then
            ' Going back to list mode rebuilds LBSelect from the shared Exercises, so the list
            ' shows the data as it stands now.
            Exercises.RepopulateLB(LBSelect)
            LBSelect_SelectedIndexChanged(LBSelect, Nothing)
        Else
            CPicSelect.BuildPage(Exercises, PerPage)
        End If
    End Sub

    Private Sub CBTabs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTabs.CheckedChanged
        ' This acts only when the list view is hidden and CTabs exists. ShowList must come before
        ' RefreshMenu and ResizeScreen, since both read which tab control is visible.
        If CBTabs.Checked And Not TBMain.Visible And CTabs IsNot Nothing Then
            ShowList(True)
            RefreshMenu()
            ResizeScreen()
        End If
    End Sub

    Private Sub CBVisual_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBVisual.CheckedChanged
        If CBVisual.Checked And Not TBMain2.Visible And CTabs IsNot Nothing Then
            ShowList(False)
            RefreshMenu()
            ResizeScreen()
        End If
    End Sub

    ''' <summary>
    ''' Builds the selected tab of the visible tab set when first used and syncs the menu and
    ''' toolbar with it; Enter then runs that tab's search.
    ''' </summary>
    Private Sub RefreshMenu()
        ' The visible tab control decides which tab set drives the menu and the Enter button, so
        ' this must run after ShowList.
        Dim T As CTabs = IIf(TBMain.Visible, CTabs, CTabs2)
        Dim TB As CTabControlCustom = IIf(TBMain.Visible, TBMain, TBMain2)

        ' With no selected tab there is nothing to sync, and AcceptButton keeps its previous
        ' value.
        If TB.SelectedTab Is Nothing Then Exit Sub
        T.RefreshMenu()
        Me.AcceptButton = T.GetAcceptButton()
    End Sub

    Private Sub TBMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBMain.SelectedIndexChanged, TBMain2.SelectedIndexChanged
        ' Selection changes on the hidden tab control are ignored, so only the tab set on screen
        ' updates the menu and takes focus.
        If IsInitializing Or CTabs Is Nothing Or CTabs2 Is Nothing Or Not sender.Visible Then Exit Sub
        RefreshMenu()
        If sender Is TBMain Then CTabs.LBFocus() Else CTabs2.LBFocus()
    End Sub

    ''' <summary>
    ''' Both tab sets are refreshed, since either may be shown later; the menu is then synced to the
    ''' visible one.
    ''' </summary>
    Friend Sub RefreshTabs()
        CTabs.RefreshTabs()
        CTabs2.RefreshTabs()
        RefreshMenu()
    End Sub

    Friend Sub MenuChange()
        If TBMain.Visible Then CTabs.MenuChange() Else CTabs2.MenuChange()
    End Sub

    Private Sub CBList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBList.CheckedChanged, CBPicNames.CheckedChanged, CBPics.CheckedChanged
        ' The three boxes map by position to the menu items and to toolbar buttons 10 to 12. For
        ' example, checking CBPics gives I = 2, pushes button 12, releases 10 and 11, and uses
        ' ABSearchList2.
        Dim I As Integer = Array.IndexOf(New CheckBox() {CBList, CBPicNames, CBPics}, sender)
        Dim M As MenuItem = New MenuItem() {ABSearchList0, ABSearchList1, ABSearchList2}(I)

        ' Unchecking is ignored; only the newly checked box sets the button and menu state.
        If Not sender.Checked Then Exit Sub
        TBarMain.Buttons(10).Pushed = (I = 0)
        TBarMain.Buttons(11).Pushed = (I = 1)
        TBarMain.Buttons(12).Pushed = (I = 2)
        ' The menu handler runs only when its item disagrees with the box, and never during load.
        If Not M.Checked And Not IsInitializing Then ABSearchList_Click(M, e)
    End Sub

    Private Sub CBAnatomical_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBAnatomical.CheckedChanged, CBCommon.CheckedChanged
        Dim A As Boolean = sender Is CBAnatomical

        If Not sender.Checked Then Exit Sub
        If A Then CBCommon.Checked = False Else CBAnatomical.Checked = False
        TBarMain.Buttons(14).Pushed = A
        TBarMain.Buttons(15).Pushed = Not A
        ' MenuChange runs only when the naming choice actually changes, so re-checking the same
        ' box does not rebuild the tab.
        If _ABSearchName_0.Checked <> A Then
            _ABSearchName_0.Checked = A
            _ABSearchName_1.Checked = Not A
            If Not IsInitializing Then MenuChange()
        End If
    End Sub

    Private Sub CmPerPage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmPerPage.SelectedIndexChanged
        If Not IsInitializing Then CPicSelect.BuildPage(Exercises, PerPage)
    End Sub

    Private Sub TBarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles TBarMain.ButtonClick
        Dim B As ToolBarButton = e.Button
        ' Toggles and Boxes are parallel arrays. For example, BBPic at index 4 checks CBPics,
        ' whose handler then sets the pushed state of buttons 10 to 12.
        Dim Toggles As ToolBarButton() = {BBVertical, BBHorizontal, BBList, BBPicList, BBPic, BBAnatomical, BBCommon}
        Dim Boxes As CheckBox() = {CBVisual, CBTabs, CBList, CBPicNames, CBPics, CBAnatomical, CBCommon}
        ' IndexOf returns -1 for buttons not in Toggles; those fall through to the command chain
        ' below.
        Dim I As Integer = Array.IndexOf(Toggles, B)

        If I >= 0 Then
            ' A pushed toggle stays pushed; its box does the switching.
            B.Pushed = True
            Boxes(I).Checked = True
            Exit Sub
        End If
        ' Each command button runs the handler of the matching menu item and passes that menu item
        ' as sender.
        If B Is BBClear Then
            ABClear_Click(ABClear, e)
        ElseIf B Is BBSettings Then
            ABSetup_Click(ABSetup, e)
        ElseIf B Is BBExit Then
            ABExit_Click(ABExit, e)
        ElseIf B Is BBNumberPrint Then
            ABPrintNumbers_Click(ABPrintNumbers, e)
        ElseIf B Is BBPrint Then
            ABQuickPrint_Click(ABQuickPrint, e)
        ElseIf B Is BBAddProtocol Then
            ABNewProtocol_Click(ABNewProtocol, e)
        ElseIf B Is BBAddExercise Then
            ABAddExercise_Click(ABAddExercise, e)
        ElseIf B Is BBAddTopic Then
            ABNewPatEd_Click(ABNewPatEd, e)
        ElseIf B Is BBLastProgram Then
            ABLastProgram_Click(ABLastProgram, e)
        ElseIf B Is BBClientReport Then
            ABExerPat_Click(ABExerPat, e)
        ElseIf B Is BBProtocolReport Then
            ABProtocolSum_Click(ABProtocolSum, e)
        ElseIf B Is BBExerciseReport Then
            ABExerSumm_Click(ABExerSumm, e)
        ElseIf B Is BBStaff Then
            ABMaintPract_Click(ABMaintPract, e)
        ElseIf B Is BBLists Then
            ABLists_Click(ABLists, e)
        ElseIf B Is BBArchive Then
            ABPatientHistory_Click(ABPatientHistory, e)
        ElseIf B Is BBRestoreExercise Then
            ABRestoreExer_Click(ABRestoreExer, e)
        ElseIf B Is BBRestoreProtocol Then
            ABRestoreProt_Click(ABRestoreProt, e)
        ElseIf B Is BBDefaults Then
            ABExerciseDefaults_Click(ABExerciseDefaults, e)
        ElseIf B Is BBHelp Then
            ABHelpContents_Click(ABHelpContents, e)
        ElseIf B Is BBWeb Then
            ABWeb_Click(ABWeb, e)
        ElseIf B Is BBTechSupport Then
            ABTechSupport_Click(ABTechSupport, e)
        End If
    End Sub

    Private Sub LBSelect_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LBSelect.DragEnter
        ' Only text drags are accepted, since the drop passes the dragged text to
        ' CTabs.MoveSearchRow.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub LBSelect_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LBSelect.DragDrop
        ' The drop point arrives in screen coordinates and is converted to list coordinates.
        ' IndexFromPoint gives -1 when the drop lands below the last row.
        Dim Loc As Short = LBSelect.IndexFromPoint(LBSelect.PointToClient(New Point(e.X, e.Y)))
        CTabs.MoveSearchRow(e.Data.GetData(DataFormats.Text).ToString, Loc)
    End Sub

    ''' <summary>
    ''' Shows the picture of the selected exercise; topics and exercises without a picture show
    ''' the empty frame.
    ''' </summary>
    Private Sub LBSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBSelect.SelectedIndexChanged
        Dim Ex As CExercise

        ' OrElse makes sure GetExercise is called only for a selected row that is an exercise. The
        ' empty frame shows only in list mode.
        If LBSelect.SelectedIndex = -1 OrElse Not Exercises.IsExercise(LBSelect.SelectedIndex) OrElse Exercises.GetExercise(LBSelect.SelectedIndex).Picture = "" Then
            GPicHolder.Visible = LBSelect.Visible
            ImPic.Visible = False
            Exit Sub
        End If
        Ex = Exercises.GetExercise(LBSelect.SelectedIndex)
        ' The picture keeps a 4-pixel margin inside the frame. With a frame 96 high and 106 wide,
        ' the height is 88: "V" gives 55 wide by 88, "H" gives 88 by 55, and any other value gives
        ' 88 by 88. "V" is centred at an offset of (106 - 55) \ 2 = 25.
        ImPic.Height = GPicHolder.Height - 8
        ImPic.Top = GPicHolder.Top + 4
        If Ex.Alignment = "V" Then
            ImPic.Width = ImPic.Height * 0.625
        ElseIf Ex.Alignment = "H" Then
            ImPic.Width = ImPic.Height
            ImPic.Height = ImPic.Height * 0.625
        Else
            ImPic.Width = ImPic.Height
        End If
        ImPic.Left = GPicHolder.Left + (GPicHolder.Width - ImPic.Width) \ 2
        PIC.LoadPic(ImPic, PicPath & Ex.Picture)
        GPicHolder.Visible = False
        ImPic.Visible = LBSelect.Visible
    End Sub

    Friend Sub PBDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDelete.Click
        If LBSelect.SelectedIndex < 0 Then
            Beep()
            MsgBox("You must select a row in order to remove it.", , Security.Title)
            Exit Sub
        End If
        ' Exercises and LBSelect are trimmed at the same index to keep rows and data aligned; the
        ' selected index is still valid until the list item is removed.
        Exercises.RemoveAt(LBSelect.SelectedIndex)
        LBSelect.Items.RemoveAt(LBSelect.SelectedIndex)
        CPicSelect.BuildPage(-1)
        LBSelect_SelectedIndexChanged(LBSelect, eventArgs)
    End Sub

    Friend Sub PBUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBUp.Click
        Dim I As Integer = LBSelect.SelectedIndex

        If I = -1 Then
            Beep()
            MsgBox("You must select an exercise in the list to move it up.", , Security.Title)
        ElseIf I = 0 Then
            Beep()
            MsgBox("This exercise is already at the top of the list.", , Security.Title)
        ElseIf Exercises.IsTopic(I) Then
            MsgBox("Education Topics may not be moved.", , Security.Title)
        Else
            Exercises.MoveUp(I)
            ' The list is rebuilt from Exercises, and the selection follows the moved row to I -
            ' 1.
            Exercises.RepopulateLB(LBSelect)
            LBSelect.SelectedIndex = I - 1
            CPicSelect.BuildPage(-1)
        End If
    End Sub

    Friend Sub PBDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBDown.Click
        Dim I As Integer = LBSelect.SelectedIndex

        If I = -1 Then
            Beep()
            MsgBox("You must select an exercise in the list to move it down.", , Security.Title)
        ElseIf I = LBSelect.Items.Count - 1 Then
            Beep()
            MsgBox("This exercise is already at the bottom of the list.", , Security.Title)
        ElseIf Exercises.IsTopic(I) Then
            MsgBox("Education Topics may not be moved.", , Security.Title)
        ElseIf Exercises.IsTopic(I + 1) Then
            MsgBox("Exercises may not be moved below Education Topics.", , Security.Title)
        Else
            Exercises.MoveDown(I)
            Exercises.RepopulateLB(LBSelect)
            LBSelect.SelectedIndex = I + 1
            CPicSelect.BuildPage(-1)
        End If
    End Sub

    ''' <summary>
    ''' Opens the protocol editor on a copy of the selection, as a new protocol.
    ''' </summary>
    Friend Sub PBEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBEdit.Click
        Dim F As New FmProt1

        ' The editor gets ProtNum -1 and a clone, so the current selection is left untouched.
        ' RefreshTabs then shows any protocol saved there.
        F.ProtNum = -1
        F.Exercises = Exercises.Clone
        F.ShowDialog(Me)
        RefreshTabs()
    End Sub

    Private Sub PBClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBClear.Click
        ' A copy of the selection is kept in LastExercises before it is emptied.
        LastExercises = Exercises.Clone
        ClearSelect()
    End Sub

    ''' <summary>
    ''' Empties the program in place: the tab sets hold the same Exercises object.
    ''' </summary>
    Public Sub ClearSelect()
        LBSelect.Items.Clear()
        Exercises.ClearData()
        ' ClientId goes back to 0, so a later print is not tied to the previous client.
        ClientId = 0
        ImPic.Visible = False
        GPicHolder.Visible = LBSelect.Visible
        CPicSelect.BuildPage(-1)
    End Sub

    Private Sub PBPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PBPrint.Click
        Dim F As FmPrint

        If Exercises.Count < 1 Then
            MsgBox("At least one exercise must be selected in order to print.", , Security.Title)
            Exit Sub
        End If
        ' Exercises is prepared in three steps before the print dialog sees it. LBSelect is passed
        ' to the second step together with the shared object.
        Exercises.GetFromDB(False)
        Exercises.RemoveDupExercises(True, LBSelect)
        Exercises.Reorder()
        ' With blank printing, GetUseInfo is skipped; otherwise a False result from it cancels the
        ' print.
        If Not CBPrintBlank.Checked Then
            If Not Exercises.GetUseInfo Then Exit Sub
        End If
        F = New FmPrint
        ' The print dialog receives the shared Exercises object itself, unlike PBEdit, which hands
        ' over a clone.
        F.Exercises = Exercises
        F.PrintBlank = CBPrintBlank.Checked
        ' Only the print layout supplies a page from CPicSelect; the list view passes 0.
        F.ToPage = IIf(TBPage.Visible, CPicSelect.GetToPage(), 0)
        F.ClientId = ClientId
        F.ShowDialog(Me)
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Kindred and Privavo sites, or Physio sites: pick the facility again and reload what
    ''' depends on it.
    ''' </summary>
    Private Sub ABChooseFacility_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ABChooseFacility.Click
        Dim RS As New CADORecordset

        ' When several site flags are set, the Physio path wins.
        If GetReg("Physio", "False") = "True" Then
            GetPhysioFacilityIds(RS)
            SetPhysioFacility(RS, "")
        Else
            GetKindredFacilityIds(RS)
            SetKindredFacility(RS)
        End If
        ' After the facility changes, the global lists and tabs are reloaded, the selection is
        ' emptied and the title is read again.
        PopulateGlobalLists()
        RefreshTabs()
        ClearSelect()
        Me.Text = Security.Title
    End Sub

End Class
