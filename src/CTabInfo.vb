''' <summary>
''' Builds a promotional tab page with headline and instruction text, a screenshot, a button that
''' opens a web page, and web and email links, and plugs that page into the host's tab framework
''' through ITab. The constructor creates the empty page and adds it to the tab control, InitTab
''' later creates every child control, and Resize only rearranges controls once InitTab has set the
''' initialized flag. RefreshMenu disables and unchecks search-related menu items and toolbar
''' buttons on the base form while this tab is shown. Most other ITab members are empty stubs.
''' </summary>
Public Class CTabInfo
    Implements ITab
    Private TP As CTabControlCustom.custom_TabPage
    Private Exercises As CExercises
    ''' <summary>
    ''' Set once in the constructor from the parent's name; RefreshMenu touches the base form's
    ''' menus only when this is True.
    ''' </summary>
    Private IsFBase As Boolean
    Private BForm As Object

    Private LText1 As Label, LText2 As Label, LText3 As Label, LText4 As Label, LText5 As Label
    Private LWebsite As LinkLabel, LEmail As LinkLabel
    Private IMPic As PictureBox
    Private PBPurchase As Button
    Private PPanel As Panel
    ''' <summary>
    ''' Guards Resize, because the labels, panel and button stay Nothing until InitTab runs AddText.
    ''' </summary>
    Private _initialized As Boolean = False

    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Return _initialized
        End Get
    End Property

    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            Return TP.Name
        End Get
    End Property

    ''' <summary>
    ''' TB.Parent must be non-null, or reading its Name throws; the page is sized to the tab
    ''' control's display area so AddText can base label widths on TP.Width.
    ''' </summary>
    Public Sub New(ByRef TB As CTabControlCustom, ByRef Exers As CExercises)
        Exercises = Exers
        TP = New CTabControlCustom.custom_TabPage
        TP.TabForeColor = Color.Green
        TP.Name = "TPInfo"
        TP.Text = "More Exercises from ElteTo   "
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        TP.BackColor = Color.Silver
        If TB.Parent.Name = "FmBase" Then IsFBase = True Else IsFBase = False
        BForm = TB.Parent

        ' The page is added to the tab control right away, but it stays empty until InitTab is
        ' called.
        TB.TabPages.Add(TP)
    End Sub

    ''' <summary>
    ''' Must run once before Resize has any effect; calling it again would add a second set of
    ''' controls to the page.
    ''' </summary>
    Public Sub InitTab() Implements ITab.InitTab
        AddText()
        _initialized = True
    End Sub

    ''' <summary>
    ''' Builds a vertical chain in which each control's Top is the previous control's Top plus its
    ''' Height plus a gap. Reordering the blocks would read heights or positions that are not yet
    ''' set.
    ''' </summary>
    Private Sub AddText()
        Dim TextFont As New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
        LText1 = New Label
        LText1.Left = 1
        LText1.Top = 1
        LText1.Width = TP.Width - 2
        LText1.Font = TextFont
        LText1.Text = "Expand your TelsaTec® Collection with thousands of exercises."
        ' Height is a multiple of the font's line height, so the bold 12-point headline reserves
        ' two text lines.
        LText1.Height = LText1.Font.Height * 2
        LText1.TextAlign = ContentAlignment.TopCenter
        TP.Controls.Add(LText1)

        PPanel = New Panel
        ' The panel sits 50 pixels below the headline, and its Height is filled in only after its
        ' last child is placed.
        PPanel.Top = LText1.Top + LText1.Height + 50
        PPanel.Width = 350
        TP.Controls.Add(PPanel)

        LText2 = New Label
        LText2.Left = 1
        LText2.Top = 1
        LText2.Width = 350
        LText2.Text = "To view either the rehabilitation, chiropractic, or personal trainer programs select Search Tabs from the menu above and choose an interface."
        LText2.Height = LText2.Font.Height * 3
        PPanel.Controls.Add(LText2)

        IMPic = New PictureBox
        IMPic.Left = 1
        IMPic.Top = LText2.Top + LText2.Height + 5
        IMPic.Image = My.Resources.Telsatecscreen
        ' AutoSize makes the picture box take the image's own size, so LText3's Top below and
        ' LText4's Left depend on the resource image's dimensions.
        IMPic.SizeMode = PictureBoxSizeMode.AutoSize
        PPanel.Controls.Add(IMPic)

        LText3 = New Label
        LText3.Left = 1
        LText3.Top = IMPic.Top + IMPic.Height + 5
        LText3.Width = 350
        LText3.Text = "To return to the TelsaTec® Collection select Search Tabs from the menu and choose the TelsaTec® Collection."
        LText3.Height = LText3.Font.Height * 2
        PPanel.Controls.Add(LText3)

        ' The panel's height wraps LText3's bottom edge plus a 10-pixel margin, so the panel grows
        ' with the image height.
        PPanel.Height = LText3.Top + LText3.Height + 10

        LText4 = New Label
        LText4.Left = IMPic.Left + IMPic.Width + 5
        LText4.Top = LText1.Top + LText1.Height + LText1.Font.Height
        LText4.Width = 300
        LText4.Font = TextFont
        LText4.Text = "To learn more click on the button below."
        LText4.Height = LText4.Font.Height * 3
        LText4.TextAlign = ContentAlignment.TopCenter
        TP.Controls.Add(LText4)

        PBPurchase = New Button
        PBPurchase.AccessibleDescription = "Purchase"
        PBPurchase.Left = LText4.Left + 125
        PBPurchase.Top = LText4.Top + LText4.Height + 10
        PBPurchase.Width = 120
        PBPurchase.Height = 35
        PBPurchase.Image = My.Resources.learnmore_120x35
        AddHandler PBPurchase.Click, AddressOf Me.PBPurchase_Click
        TP.Controls.Add(PBPurchase)

        LText5 = New Label
        LText5.Left = LText4.Left
        LText5.Top = PBPurchase.Top + PBPurchase.Height + 10
        LText5.Width = LText4.Width
        ' TextFont is replaced rather than reused here: LText5 keeps its default family and size
        ' and only gains bold, while LText4 above keeps the 12-point font.
        TextFont = New Font(LText5.Font.FontFamily, LText5.Font.Size, FontStyle.Bold)
        LText5.Font = TextFont
        LText5.TextAlign = ContentAlignment.TopCenter
        LText5.Text = "Software starting at $89.95."
        LText5.Height = LText5.Font.Height * 2
        TP.Controls.Add(LText5)

        LWebsite = New LinkLabel
        LWebsite.Left = LText5.Left
        LWebsite.Top = LText5.Top + LText5.Height + LText5.Font.Height
        LWebsite.Width = LText5.Width
        LWebsite.Text = "Visit us at: http://www.ElteToSystems.com"
        ' This second assignment overrides the width copied from LText5 just above, so the final
        ' width is 215, and LEmail copies that value.
        LWebsite.Width = 215
        ' The clickable area begins at character 13, just after the "Visit us at: " prefix, so
        ' only the address part acts as a link.
        LWebsite.LinkArea = New System.Windows.Forms.LinkArea(13, 27)
        AddHandler LWebsite.LinkClicked, AddressOf Me.LWebsite_LinkClick
        LWebsite.Height = LWebsite.Font.Height
        TP.Controls.Add(LWebsite)

        LEmail = New LinkLabel
        LEmail.Left = LText5.Left
        LEmail.Top = LWebsite.Top + LWebsite.Height + LWebsite.Font.Height
        LEmail.Width = LWebsite.Width
        LEmail.Text = "Email us at: Sales@ElteToSystems.com"
        ' Also starts at index 13, after the 13-character "Email us at: " prefix.
        LEmail.LinkArea = New System.Windows.Forms.LinkArea(13, 22)
        AddHandler LEmail.LinkClicked, AddressOf Me.LEmail_LinkClick
        LEmail.Height = LEmail.Font.Height
        TP.Controls.Add(LEmail)

    End Sub

    ''' <summary>
    ''' Process.Start with a mailto URI hands it to the system's default mail handler, and the link
    ''' is then drawn in its visited color.
    ''' </summary>
    Private Sub LEmail_LinkClick(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("mailto:Sales@bioexsystems.com")
        LEmail.LinkVisited = True
    End Sub

    Private Sub LWebsite_LinkClick(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://bioexsystems.com/telsatec.htm")
        LWebsite.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Opens the same page as the website link but does not mark any link as visited.
    ''' </summary>
    Private Sub PBPurchase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        System.Diagnostics.Process.Start("http://bioexsystems.com/telsatec.htm")
    End Sub

    ''' <summary>
    ''' Undo, Clear, MoveSearchRow, LBFocus, MenuChange and ChangeSearchType are empty ITab members,
    ''' because this tab has no list, search or edit state.
    ''' </summary>
    Public Sub Undo() Implements ITab.Undo
    End Sub

    Public Sub Clear() Implements ITab.Clear

    End Sub

    ''' <summary>
    ''' Disables and unchecks the undo item, the three search-list items, the
    ''' list/picture-name/picture views and the search-name options. A tab whose parent was not
    ''' named "FmBase" leaves every menu untouched.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        If IsFBase = False Then Exit Sub
        FBase.ABUndo.Enabled = False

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


        ' Toolbar buttons are addressed by fixed index: 10, 11, 12, 14 and 15 are disabled and
        ' un-pushed, and 13 is left alone, so inserting or removing toolbar buttons shifts which
        ' buttons this affects.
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
    End Sub

    Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow

    End Sub

    ''' <summary>
    ''' Runs nothing before InitTab; after that it resizes the page to R and chooses one of two
    ''' layouts based on the page width.
    ''' </summary>
    Public Sub Resize(ByVal R As System.Drawing.Rectangle) Implements ITab.Resize
        If _initialized = False Then Exit Sub
        TP.Size = R.Size
        ' Both offsets come from R.Width with integer division. For example, with a width of 900,
        ' xOffset = 225 and yOffset = 75; with a width of 600, xOffset = 75 and yOffset = -75,
        ' which is clamped to 0 below.
        Dim xOffset As Integer = (R.Width - 450) \ 2, yOffset As Integer = (R.Width - 750) \ 2

        If xOffset < 0 Then xOffset = 0
        If yOffset < 0 Then yOffset = 0

        ' Below 700 pixels everything is stacked in one 450-wide column centred by xOffset, with
        ' the panel above the purchase text.
        If TP.Width < 700 Then
            LText1.Left = 1 + xOffset
            LText1.Top = 1
            LText1.Width = 450
            LText1.Height = LText1.Font.Height * 2

            PPanel.Top = LText1.Top + LText1.Height + 2
            PPanel.Left = 1 + xOffset + 50

            LText4.Left = LText1.Left
            LText4.Top = PPanel.Top + PPanel.Height + 2
            LText4.Width = 450
            LText4.Height = LText4.Font.Height

            ' Centres the button on the page: for a 600-wide page and the 120-wide button, Left =
            ' 300 - 60 = 240.
            PBPurchase.Left = CInt(TP.Width / 2 - PBPurchase.Width / 2)
            PBPurchase.Top = LText4.Top + LText4.Height + 5

            LText5.Left = LText4.Left
            LText5.Top = PBPurchase.Top + PBPurchase.Height + 5
            LText5.Width = LText4.Width
            LText5.Height = LText5.Font.Height * 2

            LWebsite.Left = CInt(TP.Width / 2 - LWebsite.Width / 2)
            LWebsite.Top = LText5.Top + LText5.Height + 5

            LEmail.Left = CInt(TP.Width / 2 - LEmail.Width / 2)
            LEmail.Top = LWebsite.Top + LWebsite.Height + 5

        Else
            ' In the wide layout, yOffset serves as the horizontal shift, and the panel and
            ' purchase column sit side by side.
            LText1.Left = 75 + yOffset
            LText1.Top = 1
            LText1.Width = 600
            LText1.Height = LText1.Font.Height * 2

            PPanel.Top = LText1.Top + LText1.Height + 2
            PPanel.Left = 1 + yOffset
            ' The purchase column starts 50 pixels to the right of the panel, so its position
            ' depends on the panel's fixed 350 width.
            LText4.Left = PPanel.Left + PPanel.Width + 50
            LText4.Top = LText1.Top + LText1.Height + LText1.Font.Height + 25
            LText4.Width = 300
            LText4.Height = LText4.Font.Height * 2

            ' Centres the button within LText4's 300-wide column rather than the page: LText4.Left
            ' + 150 - 60.
            PBPurchase.Left = CInt(LText4.Left + LText4.Width / 2 - PBPurchase.Width / 2)
            PBPurchase.Top = LText4.Top + LText4.Height + 10

            LText5.Left = LText4.Left
            LText5.Top = PBPurchase.Top + PBPurchase.Height + 10
            LText5.Width = LText4.Width
            LText5.Height = LText5.Font.Height * 2

            LWebsite.Left = CInt(LText5.Left + LText4.Width / 2 - LWebsite.Width / 2)
            LWebsite.Top = LText5.Top + LText5.Height + 5

            LEmail.Left = LWebsite.Left
            LEmail.Top = LWebsite.Top + LWebsite.Height + 5
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing because this tab has no default button for Enter.
    ''' </summary>
    Public Function GetAcceptButton() As Button Implements ITab.GetAcceptButton
        Return Nothing
    End Function

    ''' <summary>
    ''' Stores the new exercise collection for this tab to hold.
    ''' </summary>
    Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
        Exercises = Exers
    End Sub

    Public Sub LBFocus() Implements ITab.LBFocus

    End Sub

    Public Sub MenuChange() Implements ITab.MenuChange

    End Sub

    Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType

    End Sub
End Class
