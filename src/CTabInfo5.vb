''' <summary>
''' Builds a help tab whose links start tutorial programs found under PicPath, open PDF guides
''' through StartDoc, or start a mail message to support. Whether Security.Program is "E" decides
''' the tutorial and guide file names and the second link's caption. The constructor creates the
''' page and adds it to the host tab control, and InitTab then creates the labels. Resize acts only
''' after InitTab and only shifts the labels sideways. When the host form is named FmBase,
''' RefreshMenu disables and unchecks that form's search menu items and several toolbar buttons.
''' </summary>
Public Class CTabInfo5
    Implements ITab

    ''' <summary>
    ''' Created in the constructor; every other member assumes it exists.
    ''' </summary>
    Private TP As CTabControlCustom.custom_TabPage
    Private Exercises As CExercises
    ''' <summary>
    ''' True only when the host's parent form is named FmBase; gates RefreshMenu.
    ''' </summary>
    Private IsFBase As Boolean
    Private BForm As Object

    Private LText1 As Label        ' Instructions of use for this tab
    Private LText2 As Label
    Private LText3 As Label
    Private LLink1 As LinkLabel
    Private LLink2 As LinkLabel
    Private LLink3 As LinkLabel
    Private LLink4 As LinkLabel
    Private LLink5 As LinkLabel
    Private LLink6 As LinkLabel
    Private LLink7 As LinkLabel
    ''' <summary>
    ''' Set only by InitTab; Resize relies on it to know the label fields are assigned.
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
        ' Kept so UpdateExercises can replace it; the page's labels are built later by InitTab.
        Exercises = Exers

        'create a tab control 
        TP = New CTabControlCustom.custom_TabPage
        TP.TabForeColor = Color.Green
        ' A name of its own: CTabs finds a tab by its page name.
        TP.Name = "TPInfo5"
        ' Security.Title is read once here, so the caption keeps the title as it was at
        ' construction.
        TP.Text = "Learn How to Use " & Security.Title & "       "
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
        TB.TabPages.Add(TP)
    End Sub
    'end constructor------------------------------------------------------------------------------------------

    Public Sub InitTab() Implements ITab.InitTab
        ' Labels first, then the flag, so Resize never sees the flag while label fields are still
        ' unassigned.
        AddText()
        _initialized = True
    End Sub

    ''' <summary>
    ''' Lays out a vertical list: three headings at x = 5, six links indented to x = 20 and a final
    ''' contact line back at x = 5, each placed 10 or 15 pixels below the control above. All share
    ''' one bold font object, and widths reach to about the page's right edge as it was when InitTab
    ''' ran.
    ''' </summary>
    Private Sub AddText()

        '------------Text-------------------------------
        Dim LabelFont As Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
        LText1 = New Label
        LText1.Left = 5
        LText1.Top = 5
        LText1.Width = TP.Width - 2
        LText1.Font = LabelFont
        LText1.Text = "For more information see these video tutorials:"
        LText1.Height = LText1.Font.Height

        LText1.TextAlign = ContentAlignment.TopLeft
        TP.Controls.Add(LText1)

        LLink1 = New LinkLabel
        LLink1.Left = 20
        ' Links without an explicit Height keep the LinkLabel default, and each next Top adds that
        ' height plus 10.
        LLink1.Top = LText1.Top + LText1.Height + 10
        LLink1.Width = TP.Width - LLink1.Left
        LLink1.Font = LabelFont
        LLink1.Text = "1) Search and Print"
        ' Skips the 3-character number prefix: '1) Search and Print' has 19 characters, so the
        ' link covers the 16 from offset 3 and the number stays plain text.
        LLink1.LinkArea = New System.Windows.Forms.LinkArea(3, LLink1.Text.Length - 3)
        AddHandler LLink1.LinkClicked, AddressOf Me.Llink1_LinkClick
        TP.Controls.Add(LLink1)

        LLink2 = New LinkLabel
        LLink2.Left = 20
        LLink2.Top = LLink1.Top + LLink1.Height + 10
        LLink2.Width = TP.Width - LLink2.Left
        LLink2.Font = LabelFont
        ' Security.Program "E" gets one caption and any other value the other; the LinkArea below
        ' is computed from whichever text was chosen, so it always fits.
        If Security.Program = "E" Then LLink2.Text = "2) Adding Modules and Exercises" Else LLink2.Text = "2) Adding Exercises and Editing Content"
        LLink2.LinkArea = New System.Windows.Forms.LinkArea(3, LLink2.Text.Length - 3)
        AddHandler LLink2.LinkClicked, AddressOf Me.Llink2_LinkClick
        TP.Controls.Add(LLink2)

        LLink3 = New LinkLabel
        LLink3.Left = 20
        LLink3.Top = LLink2.Top + LLink2.Height + 10
        LLink3.Width = TP.Width - LLink3.Left
        LLink3.Font = LabelFont
        LLink3.Text = "3) Settings and Administration"
        LLink3.LinkArea = New System.Windows.Forms.LinkArea(3, LLink3.Text.Length - 3)
        AddHandler LLink3.LinkClicked, AddressOf Me.Llink3_LinkClick
        TP.Controls.Add(LLink3)

        LLink4 = New LinkLabel
        LLink4.Left = 20
        LLink4.Top = LLink3.Top + LLink3.Height + 10
        LLink4.Width = TP.Width - LLink4.Left
        LLink4.Font = LabelFont
        LLink4.Text = "4) Client History and Protocols"
        LLink4.LinkArea = New System.Windows.Forms.LinkArea(3, LLink4.Text.Length - 3)
        AddHandler LLink4.LinkClicked, AddressOf Me.Llink4_LinkClick
        TP.Controls.Add(LLink4)

        LText2 = New Label
        LText2.Left = 5
        LText2.Top = LLink4.Top + LLink4.Height + 15
        LText2.Width = TP.Width - 2
        LText2.Font = LabelFont
        LText2.Text = "For a Quick Getting Started Guide see:"
        ' 1.1 times the font height is a Double that VB rounds when assigned to Height; a font
        ' height of 20 gives 22.
        LText2.Height = LText2.Font.Height * 1.1
        LText2.TextAlign = ContentAlignment.TopLeft
        TP.Controls.Add(LText2)

        LLink5 = New LinkLabel
        LLink5.Left = 20
        LLink5.Top = LText2.Top + LText2.Height + 15
        LLink5.Width = TP.Width - LLink5.Left
        LLink5.Font = LabelFont
        LLink5.Text = Security.Title & " Getting Started Guide"
        ' The whole caption is the link; its length depends on Security.Title, so it is computed
        ' rather than fixed.
        LLink5.LinkArea = New System.Windows.Forms.LinkArea(0, LLink5.Text.Length)
        AddHandler LLink5.LinkClicked, AddressOf Me.Llink5_LinkClick
        TP.Controls.Add(LLink5)

        LText3 = New Label
        LText3.Left = 5
        LText3.Top = LLink5.Top + LLink5.Height + 15
        LText3.Width = TP.Width - 2
        LText3.Font = LabelFont
        LText3.Text = "For the complete manual see:"
        LText3.Height = LText3.Font.Height * 1
        LText3.TextAlign = ContentAlignment.TopLeft
        TP.Controls.Add(LText3)

        LLink6 = New LinkLabel
        LLink6.Left = 20
        LLink6.Top = LText3.Top + LText3.Height + 15
        LLink6.Width = TP.Width - LLink6.Left
        LLink6.Font = LabelFont
        LLink6.Text = Security.Title & " Manual"
        LLink6.LinkArea = New System.Windows.Forms.LinkArea(0, LLink6.Text.Length)
        AddHandler LLink6.LinkClicked, AddressOf Me.Llink6_LinkClick
        TP.Controls.Add(LLink6)

        LLink7 = New LinkLabel
        LLink7.Font = LabelFont
        LLink7.Left = 5
        LLink7.Top = LLink6.Top + LLink6.Height + 15
        LLink7.Width = TP.Width - LLink7.Left
        ' Two lines of the bold font, letting the sentence wrap onto a second line.
        LLink7.Height = LLink7.Font.Height * 2
        LLink7.Text = "If you have further questions we can be contacted at Support@exvendor.example"
        ' The address starts at offset 53, right after the 53 characters ending in 'contacted at
        ' '; any edit to that sentence moves the offset.
        LLink7.LinkArea = New System.Windows.Forms.LinkArea(53, 25)
        AddHandler LLink7.LinkClicked, AddressOf Me.Llink7_LinkClick
        TP.Controls.Add(LLink7)

    End Sub

    ''' <summary>
    ''' Each tutorial handler picks an executable name by Security.Program, appends it to PicPath
    ''' and starts it with Process.Start, so PicPath must end in a path separator for the joined
    ''' path to be valid.
    ''' </summary>
    Private Sub Llink1_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Security.Program = "E" Then
            System.Diagnostics.Process.Start(PicPath & "exercise_expert_search_and_print.exe")
        Else : System.Diagnostics.Process.Start(PicPath & "search_and_print.exe")
        End If
        LLink1.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Same pattern as the first tutorial link, for the exercise-adding tutorial.
    ''' </summary>
    Private Sub Llink2_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Security.Program = "E" Then
            System.Diagnostics.Process.Start(PicPath & "exercise_expert_adding_modules_and_exercises.exe")
        Else : System.Diagnostics.Process.Start(PicPath & "adding_exercises_and_editing_content.exe")
        End If
        LLink2.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Same pattern, for the settings tutorial.
    ''' </summary>
    Private Sub Llink3_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Security.Program = "E" Then
            System.Diagnostics.Process.Start(PicPath & "exercise_expert_settings_and_admin.exe")
        Else : System.Diagnostics.Process.Start(PicPath & "settings_and_admin.exe")
        End If
        LLink3.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Same pattern, for the client-history tutorial.
    ''' </summary>
    Private Sub Llink4_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Security.Program = "E" Then
            System.Diagnostics.Process.Start(PicPath & "exercise_expert_client_history_and_protocols.exe")
        Else : System.Diagnostics.Process.Start(PicPath & "client_history_and_protocols.exe")
        End If
        LLink4.LinkVisited = True
    End Sub

    ''' <summary>
    ''' The guide's folder comes from GetReg with the key "PicPath" and a folder string as second
    ''' argument, not from PicPath, and the PDF goes to StartDoc instead of Process.Start.
    ''' </summary>
    Private Sub Llink5_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Security.Program = "E" Then
            StartDoc(GetReg("PicPath", "d:\exerpro\") & "exexpertGSG5.pdf")
        Else : StartDoc(GetReg("PicPath", "d:\exerpro\") & "velvizaGSG5.pdf")
        End If
        LLink5.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Same folder lookup and program choice as the guide link, for the full manual PDF.
    ''' </summary>
    Private Sub Llink6_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Security.Program = "E" Then
            StartDoc(GetReg("PicPath", "d:\exerpro\") & "exexpertUM5.pdf")
        Else : StartDoc(GetReg("PicPath", "d:\exerpro\") & "velvizaUM5.pdf")
        End If
        LLink6.LinkVisited = True
    End Sub

    Private Sub Llink7_LinkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Process.Start hands the mailto URI to the default mail client.
        System.Diagnostics.Process.Start("mailto:Support@exvendor.example")
        LLink7.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Empty: this help page holds no editable state to undo or clear.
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
    ''' Only Left values change: tops, widths and heights keep their AddText values, so the list
    ''' never moves vertically on resize.
    ''' </summary>
    Public Sub Resize(ByVal R As System.Drawing.Rectangle) Implements ITab.Resize
        If _initialized = False Then Exit Sub              'not yet initalized do nothing and exit
        TP.Size = R.Size
        ' Centering offsets for a 450-wide and a 750-wide band: at R.Width 600, OffSet = 75,
        ' putting headings at x = 80 and indented links at 95; below 450 the offset clamps to 0.
        Dim OffSet As Integer = (R.Width - 450) \ 2
        Dim OffSet2 As Integer = (R.Width - 750) \ 2
        If OffSet < 0 Then OffSet = 0
        If OffSet2 < 0 Then OffSet2 = 0
        ' Under 700 pixels the 450 band is used, otherwise the 750 band: at R.Width 1000, OffSet2
        ' = 125, so headings sit at x = 130 and indented links at 145.
        If TP.Width < 700 Then
            LText1.Left = 5 + OffSet
            LText2.Left = 5 + OffSet
            LText3.Left = 5 + OffSet
            LLink7.Left = 5 + OffSet
            LLink1.Left = 20 + OffSet
            LLink2.Left = 20 + OffSet
            LLink3.Left = 20 + OffSet
            LLink4.Left = 20 + OffSet
            LLink5.Left = 20 + OffSet
            LLink6.Left = 20 + OffSet
        Else : LText1.Left = 5 + OffSet2
            LText2.Left = 5 + OffSet2
            LText3.Left = 5 + OffSet2
            LLink7.Left = 5 + OffSet2
            LLink1.Left = 20 + OffSet2
            LLink2.Left = 20 + OffSet2
            LLink3.Left = 20 + OffSet2
            LLink4.Left = 20 + OffSet2
            LLink5.Left = 20 + OffSet2
            LLink6.Left = 20 + OffSet2
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing because the page has no button of its own.
    ''' </summary>
    Public Function GetAcceptButton() As System.Windows.Forms.Button Implements ITab.GetAcceptButton
        GetAcceptButton = Nothing
    End Function

    ''' <summary>
    ''' Only swaps the stored reference; the links do not use it.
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
