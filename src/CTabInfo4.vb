''' <summary>
''' Builds a tab page that shows an upgrade message and several links, each opening a web page, a
''' purchase page or an e-mail message in the system's default handler. The constructor creates the
''' page, sizes it to the host tab control's display area and adds it there. InitTab must run next
''' to create the labels; Resize returns early until then, and afterwards re-centers the labels in
''' one of two layouts. When the host form is named FmBase, RefreshMenu disables and unchecks that
''' form's search menu items and several toolbar buttons. The remaining ITab members are empty or
''' only store or return a value.
''' </summary>
Public Class CTabInfo4
    Implements ITab

    ''' <summary>
    ''' Page owned by this object; created in the constructor and added to the host tab control, so
    ''' every later member assumes it is non-null.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    Private Exercises As CExercises
    ''' <summary>
    ''' True only when the host tab control's parent form is named FmBase; RefreshMenu does nothing
    ''' otherwise.
    ''' </summary>
    Private IsFBase As Boolean
    Private BForm As Object

    Private LText0 As Label         'instructions of use for this tab
    Private LText1 As LinkLabel     'instructions of use for this tab
    Private LText2 As LinkLabel     'instructions of use for this tab
    Private LWebsite As LinkLabel   'link to the website
    Private LEmail As LinkLabel     'link to the sales e-mail address
    ''' <summary>
    ''' Set only by InitTab; Resize checks it so it never touches label fields before AddText has
    ''' assigned them.
    ''' </summary>
    Private _initialized As Boolean = False



    'interfaces---------------------------------------------------------------------------------------------
    Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
        Get
            Initialized = _initialized
        End Get
    End Property
    Public ReadOnly Property TPName() As String Implements ITab.TPName
        Get
            TPName = TP.Name
        End Get
    End Property

    'Constructor for the started tab
    Public Sub New(ByRef TB As CTabControlCustom, ByRef Exers As CExercises)
        ' Kept so UpdateExercises can replace it later; the page is built here, but its labels
        ' wait for InitTab.
        Exercises = Exers

        'create a tab control 
        TP = New CTabControlCustom.custom_TabPage
        TP.TabForeColor = Color.Green
        TP.Name = "TPInfo4"
        TP.Text = "More Exercises from ElteTo   "
        ' Starting size matches the host's client area; Resize later replaces it with the
        ' rectangle it is given.
        TP.Width = TB.DisplayRectangle.Width
        TP.Height = TB.DisplayRectangle.Height
        TP.BackColor = Color.Silver

        'determine is base form or not
        If TB.Parent.Name = "FmBase" Then
            IsFBase = True
        Else : IsFBase = False
        End If

        'assoiate with the calling form and 
        BForm = TB.Parent
        ' The page joins the host's tab list with no labels yet; InitTab fills it later.
        TB.TabPages.Add(TP)
    End Sub
    'end constructor------------------------------------------------------------------------------------------

    Public Sub InitTab() Implements ITab.InitTab
        ' Labels first, then the flag, because Resize treats the flag as proof that every label
        ' field is assigned.
        AddText()
        _initialized = True
    End Sub

    ''' <summary>
    ''' Stacks five controls top to bottom, each starting one line of the previous control's font
    ''' below it: Top = previous Top + previous Height + previous font height. The text labels start
    ''' at x = 1 and are 2 pixels narrower than the page; the two address links end up a fixed 215
    ''' pixels wide.
    ''' </summary>
    Private Sub AddText()

        '------------Text-------------------------------
        Dim LabelFont As Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
        LText0 = New Label
        LText0.Left = 1
        LText0.Top = 20
        LText0.Width = TP.Width - 2
        LText0.Font = LabelFont
        LText0.Text = "Upgrade to Exercise Pro and get over 2500 additional exercises and new "
        LText0.Text += "features!"
        ' Two lines of the bold font, so the centered message can wrap onto a second line.
        LText0.Height = LText0.Font.Height * 2
        LText0.TextAlign = ContentAlignment.MiddleCenter
        TP.Controls.Add(LText0)

        '------------Text-------------------------------
        LabelFont = New Font("Microsoft Sans Serif", 12, FontStyle.Regular)
        LText1 = New LinkLabel
        LText1.Left = 1
        LText1.Top = LText0.Top + LText0.Height + LText0.Font.Height
        LText1.Width = TP.Width - 2
        LText1.Font = LabelFont
        LText1.Text = "Order Exercise Pro on www.exvendor.example "
        LText1.Text += "and use coupon code TBAND7 to receive a $50 discount, you will receive a "
        LText1.Text += "code that will allow you to upgrade immediately. You can also purchase "
        LText1.Text += "by calling 800-555-0100. "

        ' LinkArea is (start, length) in characters of the finished text, so only 21 characters
        ' starting at offset 21 are clickable; the offsets must be recounted whenever the wording
        ' changes.
        LText1.LinkArea = New System.Windows.Forms.LinkArea(21, 21)
        ' AddHandler is used because the field is not declared WithEvents.
        AddHandler LText1.LinkClicked, AddressOf Me.LText1_LinkClick

        ' Six lines of the regular font leave room for the wrapped paragraph; Resize later sets
        ' this to four lines.
        LText1.Height = LText1.Font.Height * 6
        LText1.TextAlign = ContentAlignment.TopLeft
        TP.Controls.Add(LText1)

        LText2 = New LinkLabel
        LText2.TextAlign = ContentAlignment.TopCenter
        LText2.Left = 1
        LText2.Top = LText1.Top + LText1.Height + LText1.Font.Height
        LText2.Width = TP.Width - 2
        LText2.Font = LabelFont
        LText2.Text = "For more information on Exercise Pro see www.exvendor.example. "
        ' Clickable span starts at character 40 and runs 21 characters, tied to this exact text.
        LText2.LinkArea = New System.Windows.Forms.LinkArea(40, 21)
        AddHandler LText2.LinkClicked, AddressOf Me.LText2_LinkClick

        LText2.Height = LText2.Font.Height * 2
        TP.Controls.Add(LText2)

        LWebsite = New LinkLabel
        LWebsite.Left = LText1.Left
        LWebsite.Top = LText2.Top + LText2.Height + LText2.Font.Height
        LWebsite.Width = LText1.Width
        LWebsite.Text = "Visit us at: http://www.exvendor.example/"
        ' Fixed 215 pixels overrides the width set just above; the e-mail label copies it, and
        ' Resize centers both using it.
        LWebsite.Width = 215
        ' Link starts at offset 13, right after the 13-character prefix 'Visit us at: ', and
        ' covers 27 characters.
        LWebsite.LinkArea = New System.Windows.Forms.LinkArea(13, 27)
        AddHandler LWebsite.LinkClicked, AddressOf Me.LWebsite_LinkClick

        ' One line of the default font, since this label's font is never set.
        LWebsite.Height = LWebsite.Font.Height
        TP.Controls.Add(LWebsite)

        LEmail = New LinkLabel
        LEmail.Left = LWebsite.Left
        LEmail.Top = LWebsite.Top + LWebsite.Height + LWebsite.Font.Height
        LEmail.Width = LWebsite.Width
        LEmail.Text = "Email us at: Sales@exvendor.example"
        ' The prefix 'Email us at: ' is 13 characters and the address after it is 22, so the whole
        ' address is the link.
        LEmail.LinkArea = New System.Windows.Forms.LinkArea(13, 22)
        AddHandler LEmail.LinkClicked, AddressOf Me.LEmail_LinkClick

        LEmail.Height = LEmail.Font.Height
        TP.Controls.Add(LEmail)

    End Sub

    ''' <summary>
    ''' Process.Start hands the mailto URI to the default mail client; setting LinkVisited then
    ''' shows the link in its visited color.
    ''' </summary>
    Private Sub LEmail_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("mailto:sales@exvendor.example")
        LEmail.LinkVisited = True
    End Sub
    ''' <summary>
    ''' Same pattern as the e-mail handler, opening the site's home page in the default browser.
    ''' </summary>
    Private Sub LWebsite_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.exvendor.example/")
        LWebsite.LinkVisited = True
    End Sub

    Private Sub LText1_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.exvendor.example/csitip/shopping_Cart/view_Cart.asp?ProductId=Pro-1&ProductType=Pro&Price=499&ProductDesc=Exercise Pro Software")
        LText1.LinkVisited = True
    End Sub

    Private Sub LText2_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.exvendor.example/ExercisePro.htm")
        LText2.LinkVisited = True
    End Sub
    Private Sub PBPurchase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        System.Diagnostics.Process.Start("http://exvendor.example/theraband.htm")
    End Sub

    ''' <summary>
    ''' Empty: this page holds no editable state to undo or clear.
    ''' </summary>
    Public Sub Undo() Implements ITab.Undo

    End Sub

    Public Sub Clear() Implements ITab.Clear

    End Sub

    ''' <summary>
    ''' Acts only for the base form: disables and unchecks its search-list, display and search-name
    ''' options.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        If IsFBase = False Then Exit Sub

        'Disable Menu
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
        FBase._ABSearchName_0.Enabled = False                    ' <ABSearchName 0, 1
        FBase._ABSearchName_1.Enabled = False
        FBase.CBAnatomical.Enabled = False
        FBase.CBCommon.Enabled = False
        FBase._ABSearchName_0.Checked = False                    ' <ABSearchName 0, 1
        FBase._ABSearchName_1.Checked = False
        FBase.CBAnatomical.Checked = False
        FBase.CBCommon.Checked = False

        'disable toolbar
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
    ''' Chooses one of two centered layouts by page width: under 700 pixels a 450-wide column,
    ''' otherwise a 600-wide block starting 75 pixels into a 750-wide band.
    ''' </summary>
    Public Sub Resize(ByVal R As System.Drawing.Rectangle) Implements ITab.Resize
        If _initialized = False Then Exit Sub
        TP.Size = R.Size
        ' Integer division centers a fixed-width column: at R.Width 600, OffSet = (600 - 450) \ 2
        ' = 75, so the text spans x = 76 to 526. Negative results for narrow pages are clamped to
        ' 0 below.
        Dim OffSet As Integer = (R.Width - 450) \ 2
        Dim OffSet2 As Integer = (R.Width - 750) \ 2
        If OffSet < 0 Then OffSet = 0
        If OffSet2 < 0 Then OffSet2 = 0

        ' TP.Width was just set from R, so this branch always follows the rectangle passed in.
        If TP.Width < 700 Then
            'text 1
            LText0.Left = 1 + OffSet
            LText0.Top = 20
            LText0.Width = 450

            LText0.Height = LText0.Font.Height * 2

            LText1.Left = LText0.Left
            LText1.Top = LText0.Top + LText0.Height + LText0.Font.Height
            LText1.Width = LText0.Width
            LText1.Height = LText1.Font.Height * 4

            LText2.Left = LText1.Left
            LText2.Width = LText0.Width
            LText2.Top = LText1.Top + LText1.Height + LText1.Font.Height
            LText2.Height = LText2.Font.Height * 4

            ' Centers the 215-wide address label on the page; the Double from '/' is implicitly
            ' rounded to the Integer Left.
            LWebsite.Left = TP.Width / 2 - LWebsite.Width / 2
            ' Address links use a fixed 5-pixel gap rather than a line-height gap.
            LWebsite.Top = LText2.Top + LText2.Height + 5

            LEmail.Left = TP.Width / 2 - LEmail.Width / 2
            LEmail.Top = LWebsite.Top + LWebsite.Height + 5

        Else
            'text 1
            LText0.Left = 75 + OffSet2
            ' At R.Width 900, OffSet2 = (900 - 750) \ 2 = 75, so Left = 150 and the 600-wide block
            ' spans 150 to 750, centered in 900.
            LText0.Top = 10
            LText0.Width = 600

            LText0.Height = LText0.Font.Height * 2


            LText1.Left = LText0.Left
            LText1.Top = LText0.Top + LText0.Height + LText0.Font.Height
            LText1.Width = LText0.Width
            LText1.Height = LText1.Font.Height * 4

            LText2.Left = LText1.Left
            LText2.Top = LText1.Top + LText1.Height + LText1.Font.Height
            LText2.Width = LText1.Width
            LText2.Height = LText2.Font.Height * 4

            ' Centers the address under the text block: with Left 150, 150 + 300 - 107.5 = 342.5,
            ' which VB rounds to the even 342.
            LWebsite.Left = LText1.Left + (LText1.Width / 2) - (LWebsite.Width / 2)
            LWebsite.Top = LText2.Top + LText2.Height + 5

            ' Same left edge as the website link, since both are 215 wide.
            LEmail.Left = LWebsite.Left
            LEmail.Top = LWebsite.Top + LWebsite.Height + 5
        End If

    End Sub

    Public Function GetAcceptButton() As System.Windows.Forms.Button Implements ITab.GetAcceptButton
        ' Returns Nothing because the page has no button of its own.
        GetAcceptButton = Nothing
    End Function

    ''' <summary>
    ''' Only swaps the stored reference; nothing on the page is rebuilt from it.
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
    'end interfaces---------------------------------------------------------------------------------------

End Class
