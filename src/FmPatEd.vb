' Hosts a rich-text editor for one education topic: it loads the topic's .tx file when the form
' opens, then lets the user format, import, spell-check, switch language, print and save it. Most
' menu items call straight into the text control, and each Popup handler forwards to its Click
' handler. The Changed counter goes up on text and image events and is reset by loads and saves.
' SaveEd reads it before closing, printing or a language switch replaces the editor contents.
' FileName is the path SavePE writes to; FmPatEd_Load sets it from the database row or from
' ViewStand, and ABLang_Click moves it per language. ViewStand must be set before the form is
' shown, because the Load handler reads it.
Option Strict Off
Option Explicit On
Imports Keyoti.RapidSpell
Friend Class FmPatEd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Topic number. Above 0 is a saved topic with a Standard_Text row; 0 or below is a new topic,
    ''' whose sign SavePE flips to positive after the first save.
    ''' </summary>
    Public ViewStand As Short
    ''' <summary>
    ''' Spell checker bound to TXMain in FmPatEd_Load, with a user dictionary under PicPath;
    ''' checking as you type is on only for the first language.
    ''' </summary>
    Dim Spell As New RapidSpellAsYouType
    ''' <summary>
    ''' Edit counter. SaveEd prompts only while it is above 0, so decrements and resets decide
    ''' whether closing, printing or switching language asks to save.
    ''' </summary>
    Dim Changed As Integer
    ''' <summary>
    ''' Full path SavePE writes to. ABLang_Click and ABPrint_Click do not read it; they build their
    ''' own names from ViewStand.
    ''' </summary>
    Dim FileName As String
    ''' <summary>
    ''' Every Popup handler below only forwards to its Click handler, so a menu item behaves the
    ''' same either way.
    ''' </summary>
    Public Sub ABCharacter_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCharacter.Popup
        ABCharacter_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABCharacter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCharacter.Click
        TXMain.FontDialog()
    End Sub
    Public Sub ABControlCharacters_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABControlCharacters.Popup
        ABControlCharacters_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABControlCharacters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABControlCharacters.Click
        ' Flips the control's setting and then copies it back to the menu check, so the two cannot
        ' drift apart.
        TXMain.ControlChars = Not TXMain.ControlChars
        ABControlCharacters.Checked = TXMain.ControlChars
    End Sub
    Public Sub ABCopy_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCopy.Popup
        ABCopy_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCopy.Click
        TXMain.Copy()
    End Sub
    Public Sub ABCriteria_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCriteria.Popup
        ABCriteria_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABCriteria_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCriteria.Click
        ' ViewStand is passed before the modal dialog opens.
        Dim X As New FmPECrit
        X.ViewStand = ViewStand
        X.ShowDialog()
    End Sub
    Public Sub ABCut_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCut.Popup
        ABCut_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABCut.Click
        TXMain.Cut()
    End Sub
    Public Sub ABDelete_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABDelete.Popup
        ABDelete_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABDelete.Click
        ' Replaces the selection with an empty string rather than cutting, so the clipboard is
        ' left as it is.
        TXMain.Selection.Text = ""
    End Sub
    Public Sub ABExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExit.Popup
        ABExit_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABExit.Click
        Me.Close()
    End Sub
    Public Sub ABFixed_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABFixed.Popup
        ABFixed_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABFixed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABFixed.Click
        Dim ImagePos As New Point
        ' Adds a new, empty image at a fixed position with the given insertion mode, then counts
        ' the insertion as an edit.
        Dim ImageNew As New TXTextControl.Image
        ImagePos.X = 1450
        ImagePos.Y = 1450
        ImageNew.SaveMode = CType(0, TXTextControl.ImageSaveMode)
        TXMain.Images.Add(ImageNew, ImagePos, CType(3, TXTextControl.ImageInsertionMode))
        MODULE11.WarningMessage("I")
        Changed += 1
    End Sub
    Public Sub ABHelp_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelp.Popup
        ABHelp_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABHelp.Click
        Help.ShowHelp(Me, MODULE11.HelpPath, "educationtopics.htm")
    End Sub
    Public Sub ABLang_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim LangOld, LangNew As Short
        Dim I, Ans As Short
        Dim FileName As String

        On Error GoTo ErrorLine

        ' A new topic has no number yet, so it has no language file names to build; it must be
        ' saved first.
        If ViewStand < 1 Then
            MsgBox("Education Topics in languages other than English may only be entered by editing the topic after it has been saved.", , Security.Title)
            Exit Sub
        End If

        ' Unsaved edits are offered for saving before TXMain is overwritten; cancelling leaves
        ' both language and text unchanged.
        If Not SaveEd() Then Exit Sub

        I = 0
        ' Records the previously checked item and the clicked item by position, then clears every
        ' check. Index 0 is the first language added in FmPatEd_Load. If no text matches the
        ' sender, LangNew stays 0.
        For Each C As MenuItem In MainMenu1.MenuItems(2).MenuItems
            If C.Checked Then LangOld = I
            If C.Text = eventSender.text Then LangNew = I
            C.Checked = False
            I += 1
        Next

        If LangNew > 0 Then
            Spell.CheckAsYouType = False
        Else
            Spell.CheckAsYouType = True
        End If

        ' Keeps the last four digits and puts the language code in front. Example: ViewStand 172,
        ' language 2 gives "0000172", then "0172", then "PE20172.tx", the name CTopic prints it by.
        FileName = "0000" & Trim(Str(Math.Abs(ViewStand)))
        FileName = LangNew & Mid(FileName, Len(FileName) - 3, 4)
        FileName = "PE" & FileName & ".tx"
        If Dir(PicPath & FileName) = "" Then
            Ans = MsgBox("This Education Topic does not exist for this language. Would you like to add it?", MsgBoxStyle.YesNo, Security.Title)
            If Ans = MsgBoxResult.Yes Then
                TXMain.Text = ""
            Else
                ' The loop above cleared all checks, so declining must restore the old language's
                ' check before leaving.
                MainMenu1.MenuItems(2).MenuItems(LangOld).Checked = True
                Exit Sub
            End If
        Else
            TXMain.Load(PicPath & FileName, TXTextControl.StreamType.InternalFormat)
        End If
        ' Only a language taken on moves the save path, so declining keeps the old language's file.
        Me.FileName = PicPath & FileName
        TXMain.Focus()

        ' The new text counts as unedited, so switching back does not prompt unless the user
        ' types.
        Changed = 0
        MainMenu1.MenuItems(2).MenuItems(LangNew).Checked = True
        Exit Sub

ErrorLine:
        MsgBox("Error: " & Err.Number & " - " & ErrorToString(), , Security.Title)
    End Sub
    Public Sub ABLoad_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABLoad.Popup
        ABLoad_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABLoad.Click
        Dim dlgOpenFile As OpenFileDialog
        Dim VbStyle As Integer
        Dim LoadSet As New TXTextControl.LoadSettings

        ' Asks for confirmation only when the editor holds non-blank text.
        If Len(Trim(TXMain.Text)) > 0 Then
            VbStyle = MsgBox("By importing a file you will lose your current document.  Are you sure you want to do this?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Security.Title)
            If VbStyle = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        dlgOpenFile = New OpenFileDialog
        dlgOpenFile.Title = "Please select the directory to import from."
        dlgOpenFile.InitialDirectory = Mid(Application.ExecutablePath, 1, Len(Application.ExecutablePath) - 10)
        dlgOpenFile.CheckPathExists = True
        dlgOpenFile.Filter = "doc(*.doc)|*.doc|rtf(*.rtf)|*.rtf|tx(*.tx)|*.tx"
        If dlgOpenFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                ' Picks the stream by extension: a name ending in "tx" is native, one ending in
                ' "doc" is Word, and anything else, including .rtf, is read as RTF.
                If dlgOpenFile.FileName.Substring(dlgOpenFile.FileName.Length - 2).ToLower = "tx" Then
                    TXMain.Load(dlgOpenFile.FileName, TXTextControl.StreamType.InternalFormat, LoadSet)
                Else
                    If dlgOpenFile.FileName.Substring(dlgOpenFile.FileName.Length - 3).ToLower = "doc" Then
                        TXMain.Load(dlgOpenFile.FileName, TXTextControl.StreamType.MSWord, LoadSet)
                    Else
                        TXMain.Load(dlgOpenFile.FileName, TXTextControl.StreamType.RichTextFormat, LoadSet)
                    End If
                End If

            Catch ex As Exception
                MsgBox("Invalid format unable to load", , Security.Title)
            End Try
        End If

        ' LoadedFile is filled only by a successful load, so a cancelled dialog or a failed load
        ' keeps the current page layout.
        If LoadSet.LoadedFile <> "" Then
            TXMain.PageMargins = LoadSet.PageMargins
            TXMain.PageSize = LoadSet.PageSize
        End If
        ' The counter rises after every import attempt, whether or not a file was loaded.
        Changed += 1
    End Sub
    Public Sub ABParagraph_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABParagraph.Popup
        ABParagraph_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABParagraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABParagraph.Click
        TXMain.ParagraphFormatDialog()
    End Sub
    Public Sub ABParagraphBar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABParagraphBar.Popup
        ABParagraphBar_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABParagraphBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABParagraphBar.Click
        ' Showing the bar shrinks TXMain by the bar's height and hiding it gives the height back,
        ' so the editor and bar keep filling the same area. The ruler and status bar toggles work
        ' the same way.
        TXButton.Visible = Not TXButton.Visible
        ABParagraphBar.Checked = TXButton.Visible
        If TXButton.Visible Then
            TXMain.Height = TXMain.Height - TXButton.Height
        Else
            TXMain.Height = TXMain.Height + TXButton.Height
        End If
        TXButton.Top = 0
    End Sub
    Public Sub ABPaste_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABPaste.Popup
        ABPaste_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABPaste.Click
        TXMain.Paste()
    End Sub
    Public Sub ABPrint_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABPrint.Popup
        ABPrint_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABPrint.Click
        Dim Lang_Code As Short
        Dim SaveMod As Boolean
        Dim Text As CTopic
        Lang_Code = 0
        SaveMod = Changed
        ' In demo mode only topics 172 to 185 can be printed.
        If Security.Demo And (ViewStand < 172 Or ViewStand > 185) Then
            MsgBox("Handouts may not be printed while running the demo. Please call " & GetReg("Supplier", "ElteTo Systems, Inc.") & " at " & GetReg("SupplierPhone", "1-800-555-0199") & " to order to program.", , Security.Title)
        Else
            ' Print loads the saved file into the editor, so unsaved edits are offered for saving
            ' first, as a language switch does; cancelling prints nothing.
            If Not SaveEd() Then Exit Sub
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The language code is the position of the checked item, e.g. a check on the third
            ' item gives 2. It matches the index ABLang_Click used to build the file name.
            For Each M As MenuItem In MainMenu1.MenuItems(2).MenuItems
                If M.Checked Then Exit For
                Lang_Code = Lang_Code + 1
            Next

            Text = New CTopic(ViewStand)
            Text.Language_Code = Lang_Code
            ' Prints through CTopic into TXMain. The form then closes, which runs SaveEd again
            ' through the Closing handler.
            Text.Print(True, TXMain, "")
            Changed = SaveMod
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.Close()
        End If
    End Sub
    Public Sub ABRedo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRedo.Popup
        ABRedo_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABRedo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRedo.Click
        TXMain.Redo()
    End Sub
    Public Sub ABReplace_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABReplace.Popup
        ABReplace_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABReplace.Click
        TXMain.Replace()
    End Sub
    Public Sub ABRuler_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRuler.Popup
        ABRuler_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABRuler_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABRuler.Click
        TXRuler.Visible = Not TXRuler.Visible
        ABRuler.Checked = TXRuler.Visible
        If TXRuler.Visible Then
            TXMain.Height = TXMain.Height - TXRuler.Height
        Else
            TXMain.Height = TXMain.Height + TXRuler.Height
        End If
        TXRuler.Top = 0
    End Sub
    Public Sub ABSave_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSave.Popup
        ABSave_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSave.Click
        Dim I As Short
        ' The result is not used; SavePE already tells the user when there is nothing to save.
        I = SavePE()
    End Sub
    Public Sub ABSearch_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSearch.Popup
        ABSearch_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABSearch.Click
        TXMain.Find()
    End Sub
    Public Sub ABStatusBar_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABStatusBar.Popup
        ABStatusBar_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABStatusBar.Click
        TXStatusBar.Visible = Not TXStatusBar.Visible
        ABStatusBar.Checked = TXStatusBar.Visible
        If TXStatusBar.Visible Then
            TXMain.Height = TXMain.Height - TXStatusBar.Height
        Else
            TXMain.Height = TXMain.Height + TXStatusBar.Height
        End If
    End Sub
    Public Sub ABUndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABUndo.Popup
        ABUndo_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABUndo.Click
        TXMain.Undo()
    End Sub
    Public Sub ABZoomItem_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _ABZoomItem_5.Popup, _ABZoomItem_4.Popup, _ABZoomItem_3.Popup, _ABZoomItem_2.Popup, _ABZoomItem_1.Popup
        ABZoomItem_Click(eventSender, eventArgs)
    End Sub
    Public Sub ABZoomItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _ABZoomItem_5.Click, _ABZoomItem_4.Click, _ABZoomItem_3.Click, _ABZoomItem_2.Click, _ABZoomItem_1.Click
        Dim I As Short
        Dim ZoomPct As Short
        ' Val reads the leading number of the caption, e.g. "150%" gives 150. All five items of
        ' the zoom submenu are then unchecked, so only the clicked one stays checked.
        ZoomPct = Val(eventSender.Text)
        TXMain.ZoomFactor = ZoomPct
        For I = 0 To 4
            MainMenu1.MenuItems(3).MenuItems(6).MenuItems(I).Checked = False
        Next
        eventSender.checked = True
    End Sub
    Private Sub FmPatEd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RS As New CADORecordset
        Me.Icon = FBase.Icon
        Changed = 0
        TXMain.ButtonBar = TXButton
        TXMain.RulerBar = TXRuler
        TXMain.StatusBar = TXStatusBar
        Spell.UserDictionaryFile = PicPath & "CustomDic.Dic"
        Spell.TextComponent = New Keyoti.RapidSpell.TXTextControlAdapter(Me.TXMain)
        ' Default path for a new topic: ViewStand padded to its last five digits, e.g. -3 gives
        ' "000003", then "00003", then "PE00003.TX". For a saved topic, the FileName column below
        ' replaces it.
        FileName = "00000" & Trim(Str(Math.Abs(ViewStand)))
        FileName = Mid(FileName, Len(FileName) - 4, 5)
        FileName = "PE" & FileName & ".TX"
        Me.FileName = PicPath & FileName

        If ViewStand > 0 Then
            RS.Open("Select FileName from Standard_Text where Text_Counter = " & ViewStand, DB, "", False)
            ' When any of these registry flags is set and the office is not MASTER, the topic is
            ' read-only. Disabling ABSave also makes SaveEd show its cannot-save message instead
            ' of offering to save.
            If (GetReg("Matrix", "False") = "True" Or GetReg("Kindred", "False") = "True" Or GetReg("Physio", "False") = "True") And GetReg("Office", "MASTER") <> "MASTER" Then
                ABCriteria.Enabled = False
                ABSave.Enabled = False
            End If
            Me.FileName = PicPath & RS.Fields("FileName").Value & ".tx"
            RS.Close()
            TXMain.Load(Me.FileName, TXTextControl.StreamType.InternalFormat)
        Else
            ABCriteria.Enabled = False
        End If

        DsLanguage.MoveFirst()
        Do Until DsLanguage.EOF
            ' One menu item per language row, named from the fourth field and handled by
            ' ABLang_Click. Their order sets the index that ABLang_Click and ABPrint_Click use as
            ' the language code.
            MainMenu1.MenuItems(2).MenuItems.Add(DsLanguage.Fields(3).Value, AddressOf ABLang_Click)
            DsLanguage.MoveNext()
        Loop
        ' The editor opens on the first language, which matches the text just loaded.
        MainMenu1.MenuItems(2).MenuItems(0).Checked = True
        If Security.Program = "E" Then
            If Not Security.GetModule(13) Then
                ABLanguage.Enabled = False
            End If
        End If
        Spell.ForceCheckAll()
        TXMain.Focus()
        ' Reset last, so any Changed events raised while loading, binding the bars and
        ' spell-checking do not count as user edits.
        Changed = 0
    End Sub
    Function SavePE() As Boolean
        ' Whitespace-only text is refused and the counter is left as it is, so a later close still
        ' prompts.
        If Len(Trim(TXMain.Text)) < 1 Then
            MsgBox("You must enter text in order to save.", , Security.Title)
            Return False
        Else
            TXMain.Save(FileName, TXTextControl.StreamType.InternalFormat)
            ' Once the file is written, the topic counts as saved, so ABLang_Click stops refusing
            ' language switches.
            If ViewStand < 0 Then ViewStand = ViewStand * -1
            Changed = 0
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns False only when the user cancels or the save fails. Callers then stop closing,
    ''' printing or switching language.
    ''' </summary>
    Function SaveEd() As Boolean
        Dim Menu1 As Short
        Dim Menu2 As Short

        ' No prompt is shown when Changed is 0 or below; the result is then True.
        SaveEd = True
        If Changed > 0 Then
            If Not ABSave.Enabled Then
                Menu1 = MsgBox("Unable to save changes in Original Education Topic. Only Topics created by the user may be changed.", MsgBoxStyle.OkCancel, Security.Title)
                ' 2 is the Cancel result of an OK/Cancel box; OK goes on and drops the edits.
                If Menu1 = 2 Then
                    SaveEd = False
                End If
            Else
                Menu2 = MsgBox("The text has been changed. Do you wish to save the changes?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, Security.Title)
                If Menu2 = MsgBoxResult.Cancel Then
                    SaveEd = False
                ElseIf Menu2 = MsgBoxResult.Yes Then
                    If SavePE() = False Then SaveEd = False
                End If
            End If
        End If
    End Function
    Private Sub FmPatEd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A False result from SaveEd keeps the form open.
        If SaveEd() = False Then
            e.Cancel = True
        End If
    End Sub
    Private Sub TXMain_ImageCreated(ByVal sender As Object, ByVal e As TXTextControl.ImageEventArgs) Handles TXMain.ImageCreated
        ' Any error jumps past the decrement, so a failed rename leaves the counter unchanged.
        On Error GoTo ErrorLine
        Dim I As Short
        Dim FilePath As String
        Dim FileChar As String
        Dim FileName As String

        FileName = ""
        FilePath = e.Image.FileName
        I = Len(FilePath)
        ' Walks the path backwards until the first backslash to get the bare file name, e.g.
        ' "C:\pics\logo.bmp" gives "logo.bmp". With no backslash, the whole path is kept. An empty
        ' path makes Mid fail at position 0, which goes to ErrorLine.
        Do
            FileChar = Mid(FilePath, I, 1) 'Get character from path working backwards
            If FileChar <> "\" Then FileName = FileChar & FileName 'If Directory seperator Then stop, else add character to file name.
            I = I - 1
        Loop Until I = 0 Or FileChar = "\" 'or we get to the begining of the path.  Either way we should be done.
        ' The image is pointed at the same file name under PicPath.
        e.Image.FileName = PicPath & FileName

        ' Creating an image lowers the count by one, so it offsets one increment from another
        ' event; ABFixed_Click and the other image events raise it.
        Changed -= 1
ErrorLine:
    End Sub
    Private Sub TXMain_ImageMoved(ByVal sender As Object, ByVal e As TXTextControl.ImageEventArgs) Handles TXMain.ImageMoved
        ' Moving or deleting an image counts as an edit, in the same way as a text change.
        Changed += 1
    End Sub
    Private Sub TXMain_ImageDeleted(ByVal sender As Object, ByVal e As TXTextControl.ImageEventArgs) Handles TXMain.ImageDeleted
        Changed += 1
    End Sub
    ''' <summary>
    ''' Raised for text changes in TXMain; this includes changes made by code, which is why loads
    ''' reset the counter afterwards.
    ''' </summary>
    Private Sub TXMain_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXMain.Changed
        Changed += 1
    End Sub
End Class
