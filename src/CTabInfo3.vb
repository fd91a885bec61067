' Builds and runs one page of a custom tab control where a user enters facility, practitioner and
' patient names, ticks product rows, gives each ticked row a quantity, an optional amount and
' sometimes a colour, and prints a reimbursement report from them. The constructor only creates
' the empty page and adds it to the tab control. InitTab must be called later to build the group
' box and its controls; until then Initialized is False and Resize does nothing. Each row's check
' box handler enables that row's inputs, and the Clear button empties and unchecks everything. The
' Print button validates the entries, copies the ticked rows into a CRptSettings in screen order
' and hands it to rptReimburse. Most other ITab members are empty here, except RefreshMenu, which
' disables base-form menu and toolbar items when the page sits on the base form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Public Class CTabInfo3
    Implements ITab
  ''' <summary>
  ''' The page this object owns. It is created and added to the tab control in the constructor; its
  ''' Name is what TPName reports, and its size drives the layout in AddText and Resize.
  ''' </summary>
  Private TP As CTabControlCustom.custom_TabPage
  ''' <summary>
  ''' Exercise collection given at construction and replaced by UpdateExercises.
  ''' </summary>
  Private Exercises As CExercises
  ''' <summary>
  ''' Set once in the constructor from the parent's name; RefreshMenu acts only when it is True.
  ''' </summary>
  Private IsFBase As Boolean 'Let's me know if we're in the base form (fmBase) or if Patient Form (PFM5)
  Private BForm As Object 'Holds the instance of the parent form

  'Tab components
  Private G As GroupBox
  ''' <summary>
  ''' Header label and text box pairs for facility, practitioner and patient name; PBPrint_Click
  ''' requires all three to be non-empty.
  ''' </summary>
  Private LFacility As Label
  Private EnFacility As TextBox
  Private LPractitioner As Label
  Private EnPractitioner As TextBox
  Private LClient As Label
  Private EnClientName As TextBox
  ''' <summary>
  ''' Each product row follows one pattern: a check box (CB), a Qty label and box (LQ, EnQ),
  ''' sometimes a colour combo (Cm), and an Amt label and box (LA, EnA). The inputs stay disabled
  ''' until the row's check box is ticked.
  ''' </summary>
  Private CBElastic As CheckBox
  Private LQElastic As Label
  Private EnQElastic As TextBox
  Private CmElastic As ComboBox
  Private LAElastic As Label
  Private EnAElastic As TextBox
  Private CBTube As CheckBox
  Private LQTube As Label
  Private EnQTube As TextBox
  Private CmTube As ComboBox
  Private LATube As Label
  Private EnATube As TextBox
  Private CBLatex As CheckBox
  Private LQLatex As Label
  Private EnQLatex As TextBox
  Private CmLatex As ComboBox
  Private LALatex As Label
  Private EnALatex As TextBox
  Private CBBall As CheckBox
  Private LQBall As Label
  Private EnQBall As TextBox
  Private LABall As Label
  Private EnABall As TextBox
  Private CmBall As ComboBox
  Private CBStability As CheckBox
  Private LQStability As Label
  Private EnQStability As TextBox
  Private LAStability As Label
  Private EnAStability As TextBox
  Private CmStability As ComboBox
  Private CBFlexBar As CheckBox
  Private LQFlexBar As Label
  Private EnQFlexBar As TextBox
  Private LAFlexBar As Label
  Private EnAFlexBar As TextBox
  Private CmFlexBar As ComboBox
  Private CBProg As CheckBox
  Private LQProg As Label
  Private EnQProg As TextBox
  Private LAProg As Label
  Private EnAProg As TextBox
  Private CmProg As ComboBox
  Private CBHand As CheckBox
  Private LQHand As Label
  Private EnQHand As TextBox
  Private LAHand As Label
  Private EnAHand As TextBox
  Private CmHand As ComboBox
  Private CBWeight As CheckBox
  Private LQWeight As Label
  Private EnQWeight As TextBox
  Private LAWeight As Label
  Private EnAWeight As TextBox
  Private CmWeight As ComboBox
  Private CBMat As CheckBox
  Private LQMat As Label
  Private EnQMat As TextBox
  Private LAMat As Label
  Private EnAMat As TextBox
  Private CmMat As ComboBox
  ''' <summary>
  ''' From here on the rows have no colour combo, as is also true of the Prog and Mat rows;
  ''' PBPrint_Click stores an empty colour for each of them.
  ''' </summary>
  Private CBGel As CheckBox
  Private LQGel As Label
  Private EnQGel As TextBox
  Private LAGel As Label
  Private EnAGel As TextBox
  Private CBRollOn As CheckBox
  Private LQRollOn As Label
  Private EnQRollOn As TextBox
  Private LARollOn As Label
  Private EnARollOn As TextBox
  Private CBSpray As CheckBox
  Private LQSpray As Label
  Private EnQSpray As TextBox
  Private LASpray As Label
  Private EnASpray As TextBox
  Private CBProssage As CheckBox
  Private LQProssage As Label
  Private EnQProssage As TextBox
  Private LAProssage As Label
  Private EnAProssage As TextBox
  ''' <summary>
  ''' Wired in AddText to PBPrint_Click and PBClear_Click.
  ''' </summary>
  Private PBPrint As Button
  Private PBClear As Button
  ''' <summary>
  ''' Shows a lead-in sentence followed by a web address; only the address part reacts to clicks.
  ''' </summary>
  Private LWebsite As LinkLabel

  Private _initialized As Boolean   'Flags to determine if the tab pages have been created
  ''' <summary>
  ''' True only after InitTab has built the controls; False from the constructor until then.
  ''' </summary>
  Public ReadOnly Property Initialized() As Boolean Implements ITab.Initialized
    Get
      Return _initialized
    End Get
  End Property
  ''' <summary>
  ''' Returns the fixed page name set in the constructor. TP exists from construction, so this works
  ''' before InitTab.
  ''' </summary>
  Public ReadOnly Property TPName() As String Implements ITab.TPName
    Get
      Return TP.Name
    End Get
  End Property
  ''' <summary>
  ''' Creates and attaches only the empty page; its controls come later in InitTab. TB.Parent must
  ''' be set, because its Name is read here, and the page takes the tab control's display rectangle
  ''' size at this moment, which AddText then uses for the group box height.
  ''' </summary>
  Public Sub New(ByRef TB As CTabControlCustom, ByRef Exers As CExercises)
    _initialized = False
    Exercises = Exers
    TP = New CTabControlCustom.custom_TabPage
    TP.TabForeColor = Color.Maroon
    TP.Name = "TPInfo3"   'CTabs finds a tab by its page name, so each info tab has its own
    TP.Text = "Client Reimbursement   "  'Add the weird spaces to make the buttons scroll
    ' Sized to the tab control's display rectangle rather than its full bounds, so the group box
    ' height computed in AddText fits inside the visible page area.
    TP.Width = TB.DisplayRectangle.Width
    TP.Height = TB.DisplayRectangle.Height
    TP.BackColor = Color.Silver
    ' The parent's Name is compared exactly with "FmBase"; any other parent, including a
    ' differently cased name, makes IsFBase False and turns RefreshMenu into a no-op.
    If TB.Parent.Name = "FmBase" Then IsFBase = True Else IsFBase = False
    ' Kept as a late-bound Object, which Option Strict Off permits.
    BForm = TB.Parent
    ' Adding the page here means the tab shows at once with its caption, even though it stays
    ' blank until InitTab runs.
    TB.TabPages.Add(TP)
  End Sub
  ''' <summary>
  ''' Builds the controls and only then marks the page initialized, so Resize never sees the flag
  ''' True while G is still Nothing. It does not check the flag itself, so it should be called once;
  ''' a second call would build a second group box on the same page.
  ''' </summary>
  Public Sub InitTab() Implements ITab.InitTab
    AddText()
    _initialized = True
  End Sub
  ''' <summary>
  ''' Builds every control in code, top to bottom, one row at a time. Each row's Top is the previous
  ''' row's Top plus its Height plus 2, so rows stack without overlap, and every product check box
  ''' takes its height from EnClientName, which keeps all product rows the same height. Every
  ''' control gets the same bold font.
  ''' </summary>
  Private Sub AddText()
    ' One Font instance is shared by all the controls set below, and each label's height is taken
    ' from this font's height.
    Dim FLabel As Font = New System.Drawing.Font("Microsoft Sans Serif", 8, System.Drawing.FontStyle.Bold)
    G = New GroupBox
    ' Placed at 1,1 when first built; Resize later re-centres it.
    G.Left = 1
    G.Top = 1
    ' The row positions below are laid out to fit inside this width, and Resize centres the group
    ' using it.
    G.Width = 450   'Was 600
    ' Two pixels less than the page so the border sits inside it; the end of this method raises it
    ' if the content is taller.
    G.Height = TP.Height - 2
    G.FlatStyle = FlatStyle.Flat
    TP.Controls.Add(G)

    ' Header labels sit at Left 25 with width 125 and right-aligned text, so the text ends next to
    ' its box. Each box starts 5 pixels later, at 155, and is twice the label width, 250, ending
    ' at 405 inside the 450-wide group.
    LFacility = New Label
    LFacility.Text = "Facility Name:"
    LFacility.TextAlign = ContentAlignment.TopRight
    LFacility.Width = 125   'Was 150
    LFacility.Top = 10
    LFacility.Left = 25
    LFacility.Font = FLabel
    ' Height follows the font so each header row is one line tall; the text box beside it copies
    ' this height.
    LFacility.Height = LFacility.Font.Height
    G.Controls.Add(LFacility)

    EnFacility = New TextBox
    EnFacility.Top = LFacility.Top
    EnFacility.Left = LFacility.Left + LFacility.Width + 5
    EnFacility.Width = LFacility.Width * 2
    EnFacility.Height = LFacility.Height
    EnFacility.Font = FLabel
    ' Only the facility is prefilled, through GetReg with the key "Facility" and an empty default;
    ' practitioner and patient start blank each time the page is built.
    EnFacility.Text = GetReg("Facility", "")
    G.Controls.Add(EnFacility)

    LPractitioner = New Label
    LPractitioner.Text = "Practitioner Name:"
    LPractitioner.TextAlign = ContentAlignment.TopRight
    LPractitioner.Width = 125   'Was 150
    ' Stacks below the facility box: its Top plus Height plus 2.
    LPractitioner.Top = EnFacility.Top + EnFacility.Height + 2
    LPractitioner.Left = 25
    LPractitioner.Font = FLabel
    LPractitioner.Height = LPractitioner.Font.Height
    G.Controls.Add(LPractitioner)

    EnPractitioner = New TextBox
    EnPractitioner.Top = LPractitioner.Top
    EnPractitioner.Left = LPractitioner.Left + LPractitioner.Width + 5
    EnPractitioner.Width = LPractitioner.Width * 2
    EnPractitioner.Height = LPractitioner.Height
    EnPractitioner.Font = FLabel
    G.Controls.Add(EnPractitioner)

    LClient = New Label
    LClient.Text = "Patient Name:"
    LClient.TextAlign = ContentAlignment.TopRight
    LClient.Width = 125   'Was 150
    LClient.Top = EnPractitioner.Top + EnPractitioner.Height + 2
    LClient.Left = 25
    LClient.Font = FLabel
    ' Uses the practitioner label's height, which comes from the same font as the others.
    LClient.Height = LPractitioner.Height
    G.Controls.Add(LClient)

    EnClientName = New TextBox
    EnClientName.Top = LClient.Top
    EnClientName.Left = LClient.Left + LClient.Width + 5
    EnClientName.Width = LClient.Width * 2
    EnClientName.Height = LClient.Height
    EnClientName.Font = FLabel
    G.Controls.Add(EnClientName)

    ' First product row. Horizontal positions for a full row: check box at 2, width 220; Qty label
    ' at 2+220+5 = 227; Qty box at 227+25+1 = 253; combo at 253+25+1 = 279; Amt label at 279+80+5
    ' = 364; Amt box at 364+27+1 = 392, ending at 442 inside the group.
    CBElastic = New CheckBox
    CBElastic.Top = EnClientName.Top + EnClientName.Height + 2
    CBElastic.Left = 2
    CBElastic.Width = 220
    CBElastic.Font = FLabel
    CBElastic.Height = EnClientName.Height
    CBElastic.Text = "Thera-Band® Exercise Band"
    ' The handler runs on every change of Checked, including the unchecking done by PBClear_Click,
    ' and toggles this row's inputs to match.
    AddHandler CBElastic.CheckedChanged, AddressOf CBElastic_Checked
    G.Controls.Add(CBElastic)

    LQElastic = New Label
    LQElastic.Top = CBElastic.Top
    LQElastic.Width = 25
    LQElastic.Height = CBElastic.Height
    LQElastic.Left = CBElastic.Left + CBElastic.Width + 5
    LQElastic.Font = FLabel
    LQElastic.Text = "Qty:"
    G.Controls.Add(LQElastic)

    EnQElastic = New TextBox
    EnQElastic.Top = CBElastic.Top
    EnQElastic.Width = 25
    EnQElastic.Height = CBElastic.Height
    EnQElastic.Left = LQElastic.Left + LQElastic.Width + 1
    EnQElastic.Font = FLabel
    ' Starts disabled; only CBElastic_Checked enables it.
    EnQElastic.Enabled = False
    G.Controls.Add(EnQElastic)

    ' The combo keeps its default drop-down style, so a user can also type a colour that is not in
    ' the list; whatever Text holds, even empty, is what PBPrint_Click stores.
    CmElastic = New ComboBox
    CmElastic.Top = CBElastic.Top
    CmElastic.Width = 80
    CmElastic.Height = CBElastic.Height
    CmElastic.Left = EnQElastic.Left + EnQElastic.Width + 1
    CmElastic.Font = FLabel
    CmElastic.Enabled = False
    ' Colour lists differ per product: this one has eight entries, the tube list seven, and the
    ' later lists five or fewer.
    CmElastic.Items.Add("Tan")
    CmElastic.Items.Add("Yellow")
    CmElastic.Items.Add("Red")
    CmElastic.Items.Add("Green")
    CmElastic.Items.Add("Blue")
    CmElastic.Items.Add("Black")
    CmElastic.Items.Add("Silver")
    CmElastic.Items.Add("Gold")
    G.Controls.Add(CmElastic)

    LAElastic = New Label
    LAElastic.Top = CBElastic.Top
    LAElastic.Width = 27  'Was 35
    LAElastic.Height = CBElastic.Height
    LAElastic.Left = CmElastic.Left + CmElastic.Width + 5
    LAElastic.Font = FLabel
    LAElastic.Text = "Amt:"
    G.Controls.Add(LAElastic)

    EnAElastic = New TextBox
    EnAElastic.Top = CBElastic.Top
    EnAElastic.Width = 50   'Was 40
    EnAElastic.Height = CBElastic.Height
    EnAElastic.Left = LAElastic.Left + LAElastic.Width + 1
    EnAElastic.Font = FLabel
    EnAElastic.Enabled = False
    G.Controls.Add(EnAElastic)

    ' Tube row, with the same pattern and column positions as the first row, placed 2 pixels below
    ' it.
    CBTube = New CheckBox
    CBTube.Top = CBElastic.Top + CBElastic.Height + 2
    CBTube.Left = 2
    CBTube.Width = 220
    CBTube.Font = FLabel
    CBTube.Height = EnClientName.Height
    CBTube.Text = "Thera-Band® Exercise Tubing"
    AddHandler CBTube.CheckedChanged, AddressOf CBTube_Checked
    G.Controls.Add(CBTube)

    LQTube = New Label
    LQTube.Top = CBTube.Top
    LQTube.Width = 25
    LQTube.Height = CBTube.Height
    LQTube.Left = CBTube.Left + CBTube.Width + 5
    LQTube.Font = FLabel
    LQTube.Text = "Qty:"
    G.Controls.Add(LQTube)

    EnQTube = New TextBox
    EnQTube.Top = CBTube.Top
    EnQTube.Width = 25
    EnQTube.Height = CBTube.Height
    EnQTube.Left = LQTube.Left + LQTube.Width + 1
    EnQTube.Font = FLabel
    EnQTube.Enabled = False
    G.Controls.Add(EnQTube)

    CmTube = New ComboBox
    CmTube.Top = CBTube.Top
    CmTube.Width = 80
    CmTube.Height = CBTube.Height
    CmTube.Left = EnQTube.Left + EnQTube.Width + 1
    CmTube.Font = FLabel
    CmTube.Enabled = False
    CmTube.Items.Add("Tan")
    CmTube.Items.Add("Yellow")
    CmTube.Items.Add("Red")
    CmTube.Items.Add("Green")
    CmTube.Items.Add("Blue")
    CmTube.Items.Add("Black")
    CmTube.Items.Add("Silver")
    G.Controls.Add(CmTube)

    LATube = New Label
    LATube.Top = CBTube.Top
    LATube.Width = 27  'Was 35
    LATube.Height = CBTube.Height
    LATube.Left = CmTube.Left + CmTube.Width + 5
    LATube.Font = FLabel
    LATube.Text = "Amt:"
    G.Controls.Add(LATube)

    EnATube = New TextBox
    EnATube.Top = CBTube.Top
    EnATube.Width = 50   'Was 40
    EnATube.Height = CBTube.Height
    EnATube.Left = LATube.Left + LATube.Width + 1
    EnATube.Font = FLabel
    EnATube.Enabled = False
    G.Controls.Add(EnATube)

    ' Latex-free band row; its colour list has five entries and starts at Yellow.
    CBLatex = New CheckBox
    CBLatex.Top = CBTube.Top + CBTube.Height + 2
    CBLatex.Left = 2
    CBLatex.Width = 220
    CBLatex.Font = FLabel
    CBLatex.Height = EnClientName.Height
    CBLatex.Text = "Thera-Band® Latex Free Band"
    AddHandler CBLatex.CheckedChanged, AddressOf CBLatex_Checked
    G.Controls.Add(CBLatex)

    LQLatex = New Label
    LQLatex.Top = CBLatex.Top
    LQLatex.Width = 25
    LQLatex.Height = CBLatex.Height
    LQLatex.Left = CBLatex.Left + CBLatex.Width + 5
    LQLatex.Font = FLabel
    LQLatex.Text = "Qty:"
    G.Controls.Add(LQLatex)

    EnQLatex = New TextBox
    EnQLatex.Top = CBLatex.Top
    EnQLatex.Width = 25
    EnQLatex.Height = CBLatex.Height
    EnQLatex.Left = LQLatex.Left + LQLatex.Width + 1
    EnQLatex.Font = FLabel
    EnQLatex.Enabled = False
    G.Controls.Add(EnQLatex)

    CmLatex = New ComboBox
    CmLatex.Top = CBLatex.Top
    CmLatex.Width = 80
    CmLatex.Height = CBLatex.Height
    CmLatex.Left = EnQLatex.Left + EnQLatex.Width + 1
    CmLatex.Font = FLabel
    CmLatex.Enabled = False
    CmLatex.Items.Add("Yellow")
    CmLatex.Items.Add("Red")
    CmLatex.Items.Add("Green")
    CmLatex.Items.Add("Blue")
    CmLatex.Items.Add("Black")
    G.Controls.Add(CmLatex)

    LALatex = New Label
    LALatex.Top = CBLatex.Top
    LALatex.Width = 27  'Was 35
    LALatex.Height = CBLatex.Height
    LALatex.Left = CmLatex.Left + CmLatex.Width + 5
    LALatex.Font = FLabel
    LALatex.Text = "Amt:"
    G.Controls.Add(LALatex)

    EnALatex = New TextBox
    EnALatex.Top = CBLatex.Top
    EnALatex.Width = 50   'Was 40
    EnALatex.Height = CBLatex.Height
    EnALatex.Left = LALatex.Left + LALatex.Width + 1
    EnALatex.Font = FLabel
    EnALatex.Enabled = False
    G.Controls.Add(EnALatex)

    ' Ball row. Its combo takes its height from CBElastic rather than CBBall; both equal
    ' EnClientName.Height, so the result is the same.
    CBBall = New CheckBox
    CBBall.Top = CBLatex.Top + CBLatex.Height + 2
    CBBall.Left = 2
    CBBall.Width = 220
    CBBall.Font = FLabel
    CBBall.Height = EnClientName.Height
    CBBall.Text = "Thera-Band® Pro-Series Exercise Ball"
    AddHandler CBBall.CheckedChanged, AddressOf CBBall_Checked
    G.Controls.Add(CBBall)

    LQBall = New Label
    LQBall.Top = CBBall.Top
    LQBall.Width = 25
    LQBall.Height = CBBall.Height
    LQBall.Left = CBBall.Left + CBBall.Width + 5
    LQBall.Font = FLabel
    LQBall.Text = "Qty:"
    G.Controls.Add(LQBall)

    EnQBall = New TextBox
    EnQBall.Top = CBBall.Top
    EnQBall.Width = 25
    EnQBall.Height = CBBall.Height
    EnQBall.Left = LQBall.Left + LQBall.Width + 1
    EnQBall.Font = FLabel
    EnQBall.Enabled = False
    G.Controls.Add(EnQBall)

    CmBall = New ComboBox
    CmBall.Top = CBBall.Top
    CmBall.Width = 80
    CmBall.Height = CBElastic.Height
    CmBall.Left = EnQBall.Left + EnQBall.Width + 1
    CmBall.Font = FLabel
    CmBall.Enabled = False
    CmBall.Items.Add("Yellow")
    CmBall.Items.Add("Red")
    CmBall.Items.Add("Green")
    CmBall.Items.Add("Blue")
    CmBall.Items.Add("Silver")
    G.Controls.Add(CmBall)

    LABall = New Label
    LABall.Top = CBBall.Top
    LABall.Width = 27  'Was 35
    LABall.Height = CBBall.Height
    LABall.Left = CmBall.Left + CmBall.Width + 5
    LABall.Font = FLabel
    LABall.Text = "Amt:"
    G.Controls.Add(LABall)

    EnABall = New TextBox
    EnABall.Top = CBBall.Top
    EnABall.Width = 50   'Was 40
    EnABall.Height = CBBall.Height
    EnABall.Left = LABall.Left + LABall.Width + 1
    EnABall.Font = FLabel
    EnABall.Enabled = False
    G.Controls.Add(EnABall)

    ' Stability row. Its labels and boxes borrow CBBall's height and LQStability's Top, which
    ' equal this row's own values.
    CBStability = New CheckBox
    CBStability.Top = CBBall.Top + CBBall.Height + 2
    CBStability.Left = 2
    CBStability.Width = 220
    CBStability.Font = FLabel
    CBStability.Height = EnClientName.Height
    CBStability.Text = "Thera-Band® Stability Trainer"
    AddHandler CBStability.CheckedChanged, AddressOf CBStability_Checked
    G.Controls.Add(CBStability)

    LQStability = New Label
    LQStability.Top = CBStability.Top
    LQStability.Width = 25
    LQStability.Height = CBBall.Height
    LQStability.Left = CBStability.Left + CBStability.Width + 5
    LQStability.Font = FLabel
    LQStability.Text = "Qty:"
    G.Controls.Add(LQStability)

    EnQStability = New TextBox
    EnQStability.Top = LQStability.Top
    EnQStability.Width = 25
    EnQStability.Height = CBBall.Height
    EnQStability.Left = LQStability.Left + LQStability.Width + 1
    EnQStability.Font = FLabel
    EnQStability.Enabled = False
    G.Controls.Add(EnQStability)

    CmStability = New ComboBox
    CmStability.Top = CBStability.Top
    CmStability.Width = 80
    CmStability.Height = CBStability.Height
    CmStability.Left = EnQStability.Left + EnQStability.Width + 1
    CmStability.Font = FLabel
    CmStability.Enabled = False
    CmStability.Items.Add("Green")
    CmStability.Items.Add("Blue")
    CmStability.Items.Add("Black")
    G.Controls.Add(CmStability)

    LAStability = New Label
    LAStability.Top = LQStability.Top
    LAStability.Width = 27  'Was 35
    LAStability.Height = CBBall.Height
    LAStability.Left = CmStability.Left + CmStability.Width + 5
    LAStability.Font = FLabel
    LAStability.Text = "Amt:"
    G.Controls.Add(LAStability)

    EnAStability = New TextBox
    EnAStability.Top = LQStability.Top
    EnAStability.Width = 50   'Was 40
    EnAStability.Height = CBBall.Height
    EnAStability.Left = LAStability.Left + LAStability.Width + 1
    EnAStability.Font = FLabel
    EnAStability.Enabled = False
    G.Controls.Add(EnAStability)

    CBFlexBar = New CheckBox
    ' Placed below EnAStability, whose Top and Height match CBStability's, so the spacing is the
    ' same as measuring from the check box.
    CBFlexBar.Top = EnAStability.Top + EnAStability.Height + 2
    CBFlexBar.Left = 2
    CBFlexBar.Width = 220
    CBFlexBar.Font = FLabel
    CBFlexBar.Height = EnClientName.Height
    CBFlexBar.Text = "Thera-Band® FlexBar"
    AddHandler CBFlexBar.CheckedChanged, AddressOf CBFlexBar_Checked
    G.Controls.Add(CBFlexBar)

    LQFlexBar = New Label
    LQFlexBar.Top = CBFlexBar.Top
    LQFlexBar.Width = 25
    LQFlexBar.Height = CBFlexBar.Height
    LQFlexBar.Left = CBFlexBar.Left + CBFlexBar.Width + 5
    LQFlexBar.Font = FLabel
    LQFlexBar.Text = "Qty:"
    G.Controls.Add(LQFlexBar)

    EnQFlexBar = New TextBox
    EnQFlexBar.Top = CBFlexBar.Top
    EnQFlexBar.Width = 25
    EnQFlexBar.Height = CBFlexBar.Height
    EnQFlexBar.Left = LQFlexBar.Left + LQFlexBar.Width + 1
    EnQFlexBar.Font = FLabel
    EnQFlexBar.Enabled = False
    G.Controls.Add(EnQFlexBar)

    CmFlexBar = New ComboBox
    CmFlexBar.Top = CBFlexBar.Top
    CmFlexBar.Width = 80
    CmFlexBar.Height = CBFlexBar.Height
    CmFlexBar.Left = EnQFlexBar.Left + EnQFlexBar.Width + 1
    CmFlexBar.Font = FLabel
    CmFlexBar.Enabled = False
    CmFlexBar.Items.Add("Red")
    CmFlexBar.Items.Add("Green")
    CmFlexBar.Items.Add("Blue")
    G.Controls.Add(CmFlexBar)

    LAFlexBar = New Label
    LAFlexBar.Top = CBFlexBar.Top
    LAFlexBar.Width = 27  'Was 35
    LAFlexBar.Height = CBFlexBar.Height
    LAFlexBar.Left = CmFlexBar.Left + CmFlexBar.Width + 5
    LAFlexBar.Font = FLabel
    LAFlexBar.Text = "Amt:"
    G.Controls.Add(LAFlexBar)

    EnAFlexBar = New TextBox
    EnAFlexBar.Top = CBFlexBar.Top
    EnAFlexBar.Width = 50   'Was 40
    EnAFlexBar.Height = CBFlexBar.Height
    EnAFlexBar.Left = LAFlexBar.Left + LAFlexBar.Width + 1
    EnAFlexBar.Font = FLabel
    EnAFlexBar.Enabled = False
    G.Controls.Add(EnAFlexBar)

    ' This row has no colour combo. Its check box is 5 pixels wider (225) and its Qty label drops
    ' the usual 5-pixel gap, so the label still lands at 2+225 = 227 and lines up with the Qty
    ' column above.
    CBProg = New CheckBox
    CBProg.Top = CBFlexBar.Top + CBFlexBar.Height + 2
    CBProg.Left = 2
    CBProg.Width = 225
    CBProg.Font = FLabel
    CBProg.Height = EnClientName.Height
    CBProg.Text = "Thera-Band® Progressive Hand Trainer"
    AddHandler CBProg.CheckedChanged, AddressOf CBProg_Checked
    G.Controls.Add(CBProg)

    LQProg = New Label
    LQProg.Top = CBProg.Top
    LQProg.Width = 25
    LQProg.Height = CBProg.Height
    LQProg.Left = CBProg.Left + CBProg.Width
    LQProg.Font = FLabel
    LQProg.Text = "Qty:"
    G.Controls.Add(LQProg)

    EnQProg = New TextBox
    EnQProg.Top = CBProg.Top
    EnQProg.Width = 25
    EnQProg.Height = CBProg.Height
    EnQProg.Left = LQProg.Left + LQProg.Width + 1
    EnQProg.Font = FLabel
    EnQProg.Enabled = False
    G.Controls.Add(EnQProg)

    LAProg = New Label
    LAProg.Top = CBProg.Top
    LAProg.Width = 27
    LAProg.Height = CBProg.Height
    ' With no combo to measure from, the Amt label copies the ball row's Left, 364, to stay in the
    ' Amt column.
    LAProg.Left = LABall.Left
    LAProg.Font = FLabel
    LAProg.Text = "Amt:"
    G.Controls.Add(LAProg)

    EnAProg = New TextBox
    EnAProg.Top = CBProg.Top
    EnAProg.Width = 50
    EnAProg.Height = CBProg.Height
    EnAProg.Left = LAProg.Left + LAProg.Width + 1
    EnAProg.Font = FLabel
    EnAProg.Enabled = False
    G.Controls.Add(EnAProg)

    CBHand = New CheckBox
    ' Hand row, back to the full layout with a five-entry colour list.
    CBHand.Top = CBProg.Top + CBProg.Height + 2
    CBHand.Left = 2
    CBHand.Width = 220
    CBHand.Font = FLabel
    CBHand.Height = EnClientName.Height
    CBHand.Text = "Thera-Band® Hand Exerciser"
    AddHandler CBHand.CheckedChanged, AddressOf CBHand_Checked
    G.Controls.Add(CBHand)

    LQHand = New Label
    LQHand.Top = CBHand.Top
    LQHand.Width = 25
    LQHand.Height = CBHand.Height
    LQHand.Left = CBHand.Left + CBHand.Width + 5
    LQHand.Font = FLabel
    LQHand.Text = "Qty:"
    G.Controls.Add(LQHand)

    EnQHand = New TextBox
    EnQHand.Top = CBHand.Top
    EnQHand.Width = 25
    EnQHand.Height = CBHand.Height
    EnQHand.Left = LQHand.Left + LQHand.Width + 1
    EnQHand.Font = FLabel
    EnQHand.Enabled = False
    G.Controls.Add(EnQHand)

    CmHand = New ComboBox
    CmHand.Top = CBHand.Top
    CmHand.Width = 80
    CmHand.Height = CBHand.Height
    CmHand.Left = EnQHand.Left + EnQHand.Width + 1
    CmHand.Font = FLabel
    CmHand.Enabled = False
    CmHand.Items.Add("Yellow")
    CmHand.Items.Add("Red")
    CmHand.Items.Add("Green")
    CmHand.Items.Add("Blue")
    CmHand.Items.Add("Black")
    G.Controls.Add(CmHand)

    LAHand = New Label
    LAHand.Top = CBHand.Top
    LAHand.Width = 27  'Was 35
    LAHand.Height = CBHand.Height
    LAHand.Left = CmHand.Left + CmHand.Width + 5
    LAHand.Font = FLabel
    LAHand.Text = "Amt:"
    G.Controls.Add(LAHand)

    EnAHand = New TextBox
    EnAHand.Top = CBHand.Top
    EnAHand.Width = 50   'Was 40
    EnAHand.Height = CBHand.Height
    EnAHand.Left = LAHand.Left + LAHand.Width + 1
    EnAHand.Font = FLabel
    EnAHand.Enabled = False
    G.Controls.Add(EnAHand)

    CBWeight = New CheckBox
    CBWeight.Top = CBHand.Top + CBHand.Height + 2
    CBWeight.Left = 2
    CBWeight.Width = 220
    CBWeight.Font = FLabel
    CBWeight.Height = EnClientName.Height
    CBWeight.Text = "Thera-Band® Soft Weight"
    AddHandler CBWeight.CheckedChanged, AddressOf CBWeight_Checked
    G.Controls.Add(CBWeight)

    LQWeight = New Label
    LQWeight.Top = CBWeight.Top
    LQWeight.Width = 25
    LQWeight.Height = CBWeight.Height
    LQWeight.Left = CBWeight.Left + CBWeight.Width + 5
    LQWeight.Font = FLabel
    LQWeight.Text = "Qty:"
    G.Controls.Add(LQWeight)

    EnQWeight = New TextBox
    EnQWeight.Top = CBWeight.Top
    EnQWeight.Width = 25
    EnQWeight.Height = CBWeight.Height
    EnQWeight.Left = LQWeight.Left + LQWeight.Width + 1
    EnQWeight.Font = FLabel
    EnQWeight.Enabled = False
    G.Controls.Add(EnQWeight)

    CmWeight = New ComboBox
    CmWeight.Top = CBWeight.Top
    CmWeight.Width = 80
    CmWeight.Height = CBWeight.Height
    CmWeight.Left = EnQWeight.Left + EnQWeight.Width + 1
    CmWeight.Font = FLabel
    CmWeight.Enabled = False
    CmWeight.Items.Add("Tan")
    CmWeight.Items.Add("Yellow")
    CmWeight.Items.Add("Red")
    CmWeight.Items.Add("Green")
    CmWeight.Items.Add("Blue")
    CmWeight.Items.Add("Black")
    G.Controls.Add(CmWeight)

    LAWeight = New Label
    LAWeight.Top = CBWeight.Top
    LAWeight.Width = 27  'Was 35
    LAWeight.Height = CBWeight.Height
    LAWeight.Left = CmWeight.Left + CmWeight.Width + 5
    LAWeight.Font = FLabel
    LAWeight.Text = "Amt:"
    G.Controls.Add(LAWeight)

    EnAWeight = New TextBox
    EnAWeight.Top = CBWeight.Top
    EnAWeight.Width = 50   'Was 40
    EnAWeight.Height = CBWeight.Height
    EnAWeight.Left = LAWeight.Left + LAWeight.Width + 1
    EnAWeight.Font = FLabel
    EnAWeight.Enabled = False
    G.Controls.Add(EnAWeight)

    ' Accessories row, without a colour combo. Its Amt label copies LAElastic.Left (364), as do
    ' the four rows after it.
    CBMat = New CheckBox
    CBMat.Top = CBWeight.Top + CBWeight.Height + 2
    CBMat.Left = 2
    CBMat.Width = 220
    CBMat.Font = FLabel
    CBMat.Height = EnClientName.Height
    CBMat.Text = "Thera-Band® Accessories"
    AddHandler CBMat.CheckedChanged, AddressOf CBMat_Checked
    G.Controls.Add(CBMat)

    LQMat = New Label
    LQMat.Top = CBMat.Top
    LQMat.Width = 25
    LQMat.Height = CBMat.Height
    LQMat.Left = CBMat.Left + CBMat.Width + 5
    LQMat.Font = FLabel
    LQMat.Text = "Qty:"
    G.Controls.Add(LQMat)

    EnQMat = New TextBox
    EnQMat.Top = CBMat.Top
    EnQMat.Width = 25
    EnQMat.Height = CBMat.Height
    EnQMat.Left = LQMat.Left + LQMat.Width + 1
    EnQMat.Font = FLabel
    EnQMat.Enabled = False
    G.Controls.Add(EnQMat)

    LAMat = New Label
    LAMat.Top = CBMat.Top
    LAMat.Width = 27  'Was 35
    LAMat.Height = CBMat.Height
    LAMat.Left = LAElastic.Left
    LAMat.Font = FLabel
    LAMat.Text = "Amt:"
    G.Controls.Add(LAMat)

    EnAMat = New TextBox
    EnAMat.Top = CBMat.Top
    EnAMat.Width = 50   'Was 40
    EnAMat.Height = CBMat.Height
    EnAMat.Left = LAMat.Left + LAMat.Width + 1
    EnAMat.Font = FLabel
    EnAMat.Enabled = False
    G.Controls.Add(EnAMat)

    CBGel = New CheckBox
    CBGel.Top = CBMat.Top + CBMat.Height + 2
    CBGel.Left = 2
    CBGel.Width = 220
    CBGel.Font = FLabel
    CBGel.Height = EnClientName.Height
    CBGel.Text = "Biofreeze® Gel"
    AddHandler CBGel.CheckedChanged, AddressOf CBGel_Checked
    G.Controls.Add(CBGel)

    LQGel = New Label
    LQGel.Top = CBGel.Top
    LQGel.Width = 25
    LQGel.Height = CBGel.Height
    LQGel.Left = CBGel.Left + CBGel.Width + 5
    LQGel.Font = FLabel
    LQGel.Text = "Qty:"
    G.Controls.Add(LQGel)

    EnQGel = New TextBox
    EnQGel.Top = CBGel.Top
    EnQGel.Width = 25
    EnQGel.Height = CBGel.Height
    EnQGel.Left = LQGel.Left + LQGel.Width + 1
    EnQGel.Font = FLabel
    EnQGel.Enabled = False
    G.Controls.Add(EnQGel)

    LAGel = New Label
    LAGel.Top = CBGel.Top
    LAGel.Width = 27  'Was 35
    LAGel.Height = CBGel.Height
    LAGel.Left = LAElastic.Left
    LAGel.Font = FLabel
    LAGel.Text = "Amt:"
    G.Controls.Add(LAGel)

    EnAGel = New TextBox
    EnAGel.Top = CBGel.Top
    EnAGel.Width = 50   'Was 40
    EnAGel.Height = CBGel.Height
    EnAGel.Left = LAGel.Left + LAGel.Width + 1
    EnAGel.Font = FLabel
    EnAGel.Enabled = False
    G.Controls.Add(EnAGel)

    CBRollOn = New CheckBox
    CBRollOn.Top = CBGel.Top + CBGel.Height + 2
    CBRollOn.Left = 2
    CBRollOn.Width = 220
    CBRollOn.Font = FLabel
    CBRollOn.Height = EnClientName.Height
    CBRollOn.Text = "Biofreeze® Roll-on"
    AddHandler CBRollOn.CheckedChanged, AddressOf CBRollOn_Checked
    G.Controls.Add(CBRollOn)

    LQRollOn = New Label
    LQRollOn.Top = CBRollOn.Top
    LQRollOn.Width = 25
    LQRollOn.Height = CBRollOn.Height
    LQRollOn.Left = CBRollOn.Left + CBRollOn.Width + 5
    LQRollOn.Font = FLabel
    LQRollOn.Text = "Qty:"
    G.Controls.Add(LQRollOn)

    EnQRollOn = New TextBox
    EnQRollOn.Top = CBRollOn.Top
    EnQRollOn.Width = 25
    EnQRollOn.Height = CBRollOn.Height
    EnQRollOn.Left = LQRollOn.Left + LQRollOn.Width + 1
    EnQRollOn.Font = FLabel
    EnQRollOn.Enabled = False
    G.Controls.Add(EnQRollOn)

    LARollOn = New Label
    LARollOn.Top = CBRollOn.Top
    LARollOn.Width = 27  'Was 35
    LARollOn.Height = CBRollOn.Height
    LARollOn.Left = LAElastic.Left
    LARollOn.Font = FLabel
    LARollOn.Text = "Amt:"
    G.Controls.Add(LARollOn)

    EnARollOn = New TextBox
    EnARollOn.Top = CBRollOn.Top
    EnARollOn.Width = 50   'Was 40
    EnARollOn.Height = CBRollOn.Height
    EnARollOn.Left = LARollOn.Left + LARollOn.Width + 1
    EnARollOn.Font = FLabel
    EnARollOn.Enabled = False
    G.Controls.Add(EnARollOn)

    CBSpray = New CheckBox
    CBSpray.Top = CBRollOn.Top + CBRollOn.Height + 2
    CBSpray.Left = 2
    CBSpray.Width = 220
    CBSpray.Font = FLabel
    CBSpray.Height = EnClientName.Height
    CBSpray.Text = "Biofreeze® Spray"
    AddHandler CBSpray.CheckedChanged, AddressOf CBSpray_Checked
    G.Controls.Add(CBSpray)

    LQSpray = New Label
    LQSpray.Top = CBSpray.Top
    LQSpray.Width = 25
    LQSpray.Height = CBSpray.Height
    LQSpray.Left = CBSpray.Left + CBSpray.Width + 5
    LQSpray.Font = FLabel
    LQSpray.Text = "Qty:"
    G.Controls.Add(LQSpray)

    EnQSpray = New TextBox
    EnQSpray.Top = CBSpray.Top
    EnQSpray.Width = 25
    EnQSpray.Height = CBSpray.Height
    EnQSpray.Left = LQSpray.Left + LQSpray.Width + 1
    EnQSpray.Font = FLabel
    EnQSpray.Enabled = False
    G.Controls.Add(EnQSpray)

    LASpray = New Label
    LASpray.Top = CBSpray.Top
    LASpray.Width = 27  'Was 35
    LASpray.Height = CBSpray.Height
    LASpray.Left = LAElastic.Left
    LASpray.Font = FLabel
    LASpray.Text = "Amt:"
    G.Controls.Add(LASpray)

    EnASpray = New TextBox
    EnASpray.Top = CBSpray.Top
    EnASpray.Width = 50   'Was 40
    EnASpray.Height = CBSpray.Height
    EnASpray.Left = LASpray.Left + LASpray.Width + 1
    EnASpray.Font = FLabel
    EnASpray.Enabled = False
    G.Controls.Add(EnASpray)

    CBProssage = New CheckBox
    CBProssage.Top = CBSpray.Top + CBSpray.Height + 2
    CBProssage.Left = 2
    CBProssage.Width = 220
    CBProssage.Font = FLabel
    CBProssage.Height = EnClientName.Height
    CBProssage.Text = "Prossage®"
    AddHandler CBProssage.CheckedChanged, AddressOf CBProssage_Checked
    G.Controls.Add(CBProssage)

    LQProssage = New Label
    LQProssage.Top = CBProssage.Top
    LQProssage.Width = 25
    LQProssage.Height = CBProssage.Height
    LQProssage.Left = CBProssage.Left + CBProssage.Width + 5
    LQProssage.Font = FLabel
    LQProssage.Text = "Qty:"
    G.Controls.Add(LQProssage)

    EnQProssage = New TextBox
    EnQProssage.Top = CBProssage.Top
    EnQProssage.Width = 25
    EnQProssage.Height = CBProssage.Height
    EnQProssage.Left = LQProssage.Left + LQProssage.Width + 1
    EnQProssage.Font = FLabel
    EnQProssage.Enabled = False
    G.Controls.Add(EnQProssage)

    LAProssage = New Label
    LAProssage.Top = CBProssage.Top
    LAProssage.Width = 27  'Was 35
    LAProssage.Height = CBProssage.Height
    LAProssage.Left = LAElastic.Left
    LAProssage.Font = FLabel
    LAProssage.Text = "Amt:"
    G.Controls.Add(LAProssage)

    EnAProssage = New TextBox
    EnAProssage.Top = CBProssage.Top
    EnAProssage.Width = 50   'Was 40
    EnAProssage.Height = CBProssage.Height
    EnAProssage.Left = LAProssage.Left + LAProssage.Width + 1
    EnAProssage.Font = FLabel
    EnAProssage.Enabled = False
    G.Controls.Add(EnAProssage)

    ' The buttons sit 5 pixels below the last row. Print is at Left 310 with width 65; Clear
    ' follows at 310+65+5 = 380 and ends at 445, inside the 450-wide group.
    PBPrint = New Button
    PBPrint.Text = "Print"
    PBPrint.Left = 310
    PBPrint.Width = 65
    ' Ten pixels taller than a text box row.
    PBPrint.Height = EnClientName.Height + 10
    PBPrint.Top = CBProssage.Top + CBProssage.Height + 5
    AddHandler PBPrint.Click, AddressOf PBPrint_Click
    G.Controls.Add(PBPrint)

    PBClear = New Button
    PBClear.Text = "Clear"
    PBClear.Left = PBPrint.Left + PBPrint.Width + 5
    PBClear.Width = PBPrint.Width
    PBClear.Height = PBPrint.Height
    PBClear.Top = PBPrint.Top
    AddHandler PBClear.Click, AddressOf PBClear_Click
    G.Controls.Add(PBClear)

    ' The link label shares the buttons' Top and is two font heights tall, so its long text wraps
    ' onto a second line to the left of the Print button; its width, 308, stops 2 pixels short of
    ' Print's Left.
    LWebsite = New LinkLabel
    LWebsite.Left = 2
    LWebsite.Top = CBProssage.Top + CBProssage.Height + 5
    LWebsite.Width = PBPrint.Left - 2
    LWebsite.Text = "For information on coding and reimbursement, visit: http://www.thera-bandacademy.com/askanexpert/insurance.asp"
    ' The link area starts at character 52, which is where the address begins after the lead-in
    ' sentence, so only the address is clickable.
    LWebsite.LinkArea = New LinkArea(52, LWebsite.Text.Length)
    AddHandler LWebsite.LinkClicked, AddressOf LWebsite_LinkClick
    LWebsite.Height = LWebsite.Font.Height * 2
    G.Controls.Add(LWebsite)

    ' If the page is too short for all rows plus the buttons, the group grows to fit them with a
    ' 5-pixel margin, and AutoScroll is turned on so the lower rows stay reachable; otherwise the
    ' group keeps the page height minus 2.
    If G.Height < PBPrint.Top + PBPrint.Height + 5 Then
      G.Height = PBPrint.Top + PBPrint.Height + 5
      TP.AutoScroll = True
    End If

  End Sub
  ''' <summary>
  ''' Passes the same address shown in the label to Process.Start, which opens it with the system's
  ''' default handler, then marks the link visited so it is drawn in the visited colour.
  ''' </summary>
  Private Sub LWebsite_LinkClick(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
    System.Diagnostics.Process.Start("http://www.thera-bandacademy.com/askanexpert/insurance.asp")
    LWebsite.LinkVisited = True
  End Sub
  ''' <summary>
  ''' Resets the whole page, including the facility that was prefilled when the page was built; that
  ''' value is not reloaded. Unchecking each box fires its CheckedChanged handler, which disables
  ''' the row's inputs before their text is cleared. Rows without a combo only clear their two
  ''' boxes.
  ''' </summary>
  Private Sub PBClear_Click(ByVal sender As Object, ByVal e As EventArgs)
    EnClientName.Text = ""
    EnFacility.Text = ""
    EnPractitioner.Text = ""
    CBElastic.Checked = False
    EnQElastic.Text = ""
    EnAElastic.Text = ""
    ' Empties the shown colour; PBPrint_Click reads only Text, so an empty combo prints no colour.
    CmElastic.Text = ""
    CBTube.Checked = False
    EnQTube.Text = ""
    EnATube.Text = ""
    CmTube.Text = ""
    CBLatex.Checked = False
    EnQLatex.Text = ""
    EnALatex.Text = ""
    CmLatex.Text = ""
    CBBall.Checked = False
    EnQBall.Text = ""
    EnABall.Text = ""
    CmBall.Text = ""
    CBStability.Checked = False
    EnQStability.Text = ""
    EnAStability.Text = ""
    CmStability.Text = ""
    CBFlexBar.Checked = False
    EnQFlexBar.Text = ""
    EnAFlexBar.Text = ""
    CmFlexBar.Text = ""
    CBProg.Checked = False
    EnQProg.Text = ""
    EnAProg.Text = ""
    CBHand.Checked = False
    EnQHand.Text = ""
    EnAHand.Text = ""
    CmHand.Text = ""
    CBWeight.Checked = False
    EnQWeight.Text = ""
    EnAWeight.Text = ""
    CmWeight.Text = ""
    CBMat.Checked = False
    EnQMat.Text = ""
    EnAMat.Text = ""
    CBGel.Checked = False
    EnQGel.Text = ""
    EnAGel.Text = ""
    CBRollOn.Checked = False
    EnQRollOn.Text = ""
    EnARollOn.Text = ""
    CBSpray.Checked = False
    EnQSpray.Text = ""
    EnASpray.Text = ""
    CBProssage.Checked = False
    EnQProssage.Text = ""
    EnAProssage.Text = ""
  End Sub
  ''' <summary>
  ''' Validates the form and prints one report. The required headers are checked first, in the order
  ''' patient, facility, practitioner, and only the first missing one is reported; a name of only
  ''' spaces passes, because only Length is tested. Then every ticked row is checked and appended in
  ''' screen order, and any bad row stops the whole print. Unticked rows are skipped even if their
  ''' boxes still hold values.
  ''' </summary>
  Private Sub PBPrint_Click(ByVal sender As Object, ByVal e As EventArgs)
    ' A fresh settings object on each click, so rows from an earlier click never carry over.
    ' ItemLength is read as the count of rows added (zero means none) and is also the index of the
    ' next free slot in the parallel Items, Quantity, Amount and Color arrays.
    Dim RptSettings As New CRptSettings
    Dim R As rptReimburse

    ' Each failure here shows a message and leaves before any product row is read.
    If EnClientName.Text.Length = 0 Then
      MsgBox("A client name must be entered.", MsgBoxStyle.OkOnly, Security.Title)
      Exit Sub
    ElseIf EnFacility.Text.Length = 0 Then
      MsgBox("A facility must be entered.", MsgBoxStyle.OkOnly, Security.Title)
      Exit Sub
    ElseIf EnPractitioner.Text.Length = 0 Then
      MsgBox("A Practitioner Name must be entered.", MsgBoxStyle.OkOnly, Security.Title)
      Exit Sub
    End If

    ' Example: with the band and ball rows ticked and valid, the band goes to index 0, the ball to
    ' index 1, and ItemLength ends at 2.
    If CBElastic.Checked = True Then
      ' The quantity and any amount entered are checked. A failed check leaves the sub before
      ' anything prints. The rows already gathered are dropped with the local RptSettings, so the
      ' user fixes the field and presses Print again.
      If IsNumber(EnQElastic.Text) = False OrElse (EnAElastic.Text <> "" AndAlso IsNumeric(EnAElastic.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBElastic.Text
        ' If IsNumber accepts text with a fraction, CInt rounds half to even: 2.5 gives 2 and 3.5
        ' gives 4.
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQElastic.Text)
        ' An empty amount is recorded as 0. Any other text has passed the numeric check and goes to
        ' CDbl, which reads it with the current culture.
        If EnAElastic.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAElastic.Text)
        ' The colour is taken as typed or chosen; an empty combo gives an empty colour, which is
        ' allowed.
        RptSettings.Color(RptSettings.ItemLength) = CmElastic.Text
        ' Incremented only after all four arrays are filled, so each index holds one complete row.
        RptSettings.ItemLength += 1
      End If
    End If

    ' Same check-and-append steps as the first row, for the tube row.
    If CBTube.Checked = True Then
      If IsNumber(EnQTube.Text) = False OrElse (EnATube.Text <> "" AndAlso IsNumeric(EnATube.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBTube.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQTube.Text)
        If EnATube.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnATube.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmTube.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBLatex.Checked = True Then
      If IsNumber(EnQLatex.Text) = False OrElse (EnALatex.Text <> "" AndAlso IsNumeric(EnALatex.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBLatex.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQLatex.Text)
        If EnALatex.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnALatex.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmLatex.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBBall.Checked = True Then
      If IsNumber(EnQBall.Text) = False OrElse (EnABall.Text <> "" AndAlso IsNumeric(EnABall.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBBall.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQBall.Text)
        If EnABall.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnABall.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmBall.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBStability.Checked = True Then
      If IsNumber(EnQStability.Text) = False OrElse (EnAStability.Text <> "" AndAlso IsNumeric(EnAStability.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBStability.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQStability.Text)
        If EnAStability.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAStability.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmStability.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBFlexBar.Checked = True Then
      If IsNumber(EnQFlexBar.Text) = False OrElse (EnAFlexBar.Text <> "" AndAlso IsNumeric(EnAFlexBar.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBFlexBar.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQFlexBar.Text)
        If EnAFlexBar.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAFlexBar.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmFlexBar.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBProg.Checked = True Then
      If IsNumber(EnQProg.Text) = False OrElse (EnAProg.Text <> "" AndAlso IsNumeric(EnAProg.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBProg.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQProg.Text)
        If EnAProg.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAProg.Text)
        ' This row has no combo, so the colour slot gets an empty string to keep the four arrays
        ' aligned at this index.
        RptSettings.Color(RptSettings.ItemLength) = ""
        RptSettings.ItemLength += 1
      End If
    End If

    If CBHand.Checked = True Then
      If IsNumber(EnQHand.Text) = False OrElse (EnAHand.Text <> "" AndAlso IsNumeric(EnAHand.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBHand.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQHand.Text)
        If EnAHand.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAHand.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmHand.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBWeight.Checked = True Then
      If IsNumber(EnQWeight.Text) = False OrElse (EnAWeight.Text <> "" AndAlso IsNumeric(EnAWeight.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBWeight.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQWeight.Text)
        If EnAWeight.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAWeight.Text)
        RptSettings.Color(RptSettings.ItemLength) = CmWeight.Text
        RptSettings.ItemLength += 1
      End If
    End If

    If CBMat.Checked = True Then
      If IsNumber(EnQMat.Text) = False OrElse (EnAMat.Text <> "" AndAlso IsNumeric(EnAMat.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBMat.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQMat.Text)
        If EnAMat.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAMat.Text)
        ' The accessories row has no combo either, so its colour is stored empty.
        RptSettings.Color(RptSettings.ItemLength) = ""
        RptSettings.ItemLength += 1
      End If
    End If

    ' The last four rows also have no combo and store an empty colour.
    If CBGel.Checked = True Then
      If IsNumber(EnQGel.Text) = False OrElse (EnAGel.Text <> "" AndAlso IsNumeric(EnAGel.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBGel.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQGel.Text)
        If EnAGel.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAGel.Text)
        RptSettings.Color(RptSettings.ItemLength) = ""
        RptSettings.ItemLength += 1
      End If
    End If

    If CBRollOn.Checked = True Then
      If IsNumber(EnQRollOn.Text) = False OrElse (EnARollOn.Text <> "" AndAlso IsNumeric(EnARollOn.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBRollOn.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQRollOn.Text)
        If EnARollOn.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnARollOn.Text)
        RptSettings.Color(RptSettings.ItemLength) = ""
        RptSettings.ItemLength += 1
      End If
    End If

    If CBSpray.Checked = True Then
      If IsNumber(EnQSpray.Text) = False OrElse (EnASpray.Text <> "" AndAlso IsNumeric(EnASpray.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBSpray.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQSpray.Text)
        If EnASpray.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnASpray.Text)
        RptSettings.Color(RptSettings.ItemLength) = ""
        RptSettings.ItemLength += 1
      End If
    End If

    If CBProssage.Checked = True Then
      ' Last of the fourteen rows; after it, ItemLength equals the number of ticked rows, from 0
      ' to 14.
      If IsNumber(EnQProssage.Text) = False OrElse (EnAProssage.Text <> "" AndAlso IsNumeric(EnAProssage.Text) = False) Then
        MsgBox("A valid quantity and amount must be entered.")
        Exit Sub
      Else
        RptSettings.Items(RptSettings.ItemLength) = CBProssage.Text
        RptSettings.Quantity(RptSettings.ItemLength) = CInt(EnQProssage.Text)
        If EnAProssage.Text = "" Then RptSettings.Amount(RptSettings.ItemLength) = 0 Else RptSettings.Amount(RptSettings.ItemLength) = CDbl(EnAProssage.Text)
        RptSettings.Color(RptSettings.ItemLength) = ""
        RptSettings.ItemLength += 1
      End If
    End If

    ' Reached only if every ticked row passed its check; zero here means nothing was ticked.
    If RptSettings.ItemLength = 0 Then
      MsgBox("At least one item must be selected.", MsgBoxStyle.OkOnly, Security.Title)
    Else
      ' The header fields are copied only now, after all rows have passed, into the same settings
      ' object.
      RptSettings.IssuedBy = EnPractitioner.Text
      RptSettings.FacilityName = EnFacility.Text
      RptSettings.ClientName = EnClientName.Text
      ' A new report for each print. Its settings are assigned before Run, and Document.Print is
      ' called after Run, in that order.
      R = New rptReimburse
      R.RptSettings = RptSettings
      R.Run()
      R.Document.Print()
    End If
  End Sub
  ''' <summary>
  ''' Ties the row's inputs to the box: enabled when ticked, disabled when not. Unticking leaves
  ''' their text in place; PBPrint_Click ignores it because it reads only ticked rows. Ticking moves
  ''' focus to Qty so the user can type at once.
  ''' </summary>
  Private Sub CBElastic_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQElastic.Enabled = CBElastic.Checked
    EnAElastic.Enabled = CBElastic.Checked
    CmElastic.Enabled = CBElastic.Checked
    If CBElastic.Checked = True Then EnQElastic.Focus()
  End Sub
  Private Sub CBTube_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQTube.Enabled = CBTube.Checked
    EnATube.Enabled = CBTube.Checked
    CmTube.Enabled = CBTube.Checked
    If CBTube.Checked = True Then EnQTube.Focus()
  End Sub
  Private Sub CBLatex_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQLatex.Enabled = CBLatex.Checked
    EnALatex.Enabled = CBLatex.Checked
    CmLatex.Enabled = CBLatex.Checked
    If CBLatex.Checked = True Then EnQLatex.Focus()
  End Sub
  Private Sub CBBall_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQBall.Enabled = CBBall.Checked
    EnABall.Enabled = CBBall.Checked
    CmBall.Enabled = CBBall.Checked
    If CBBall.Checked = True Then EnQBall.Focus()
  End Sub
  Private Sub CBStability_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQStability.Enabled = CBStability.Checked
    EnAStability.Enabled = CBStability.Checked
    CmStability.Enabled = CBStability.Checked
    If CBStability.Checked = True Then EnQStability.Focus()
  End Sub
  Private Sub CBFlexBar_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQFlexBar.Enabled = CBFlexBar.Checked
    EnAFlexBar.Enabled = CBFlexBar.Checked
    CmFlexBar.Enabled = CBFlexBar.Checked
    If CBFlexBar.Checked = True Then EnQFlexBar.Focus()
  End Sub
  ''' <summary>
  ''' Rows without a combo toggle only their two boxes.
  ''' </summary>
  Private Sub CBProg_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQProg.Enabled = CBProg.Checked
    EnAProg.Enabled = CBProg.Checked
    If CBProg.Checked = True Then EnQProg.Focus()
  End Sub
  Private Sub CBHand_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQHand.Enabled = CBHand.Checked
    EnAHand.Enabled = CBHand.Checked
    CmHand.Enabled = CBHand.Checked
    If CBHand.Checked = True Then EnQHand.Focus()
  End Sub
  Private Sub CBWeight_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQWeight.Enabled = CBWeight.Checked
    EnAWeight.Enabled = CBWeight.Checked
    CmWeight.Enabled = CBWeight.Checked
    If CBWeight.Checked = True Then EnQWeight.Focus()
  End Sub
  Private Sub CBMat_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQMat.Enabled = CBMat.Checked
    EnAMat.Enabled = CBMat.Checked
    If CBMat.Checked = True Then EnQMat.Focus()
  End Sub
  Private Sub CBGel_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQGel.Enabled = CBGel.Checked
    EnAGel.Enabled = CBGel.Checked
    If CBGel.Checked = True Then EnQGel.Focus()
  End Sub
  Private Sub CBRollOn_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQRollOn.Enabled = CBRollOn.Checked
    EnARollOn.Enabled = CBRollOn.Checked
    If CBRollOn.Checked = True Then EnQRollOn.Focus()
  End Sub
  Private Sub CBSpray_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQSpray.Enabled = CBSpray.Checked
    EnASpray.Enabled = CBSpray.Checked
    If CBSpray.Checked = True Then EnQSpray.Focus()
  End Sub
  Private Sub CBProssage_Checked(ByVal sender As Object, ByVal e As EventArgs)
    EnQProssage.Enabled = CBProssage.Checked
    EnAProssage.Enabled = CBProssage.Checked
    If CBProssage.Checked = True Then EnQProssage.Focus()
  End Sub
  ''' <summary>
  ''' Empty: this page keeps no state to undo.
  ''' </summary>
  Public Sub Undo() Implements ITab.Undo
  End Sub

  ''' <summary>
  ''' Empty here; the page's own Clear button, handled by PBClear_Click, is the only reset.
  ''' </summary>
  Public Sub Clear() Implements ITab.Clear
  End Sub
    ''' <summary>
    ''' Runs only when the page sits on the base form. It disables and unchecks the base form's
    ''' search-list, list and picture options, search-name options and toolbar buttons 10, 11, 12,
    ''' 14 and 15, so none stays enabled or pressed; button 13 is left alone. On any other parent it
    ''' does nothing.
    ''' </summary>
    Public Sub RefreshMenu() Implements ITab.RefreshMenu
        If IsFBase Then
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
            ' Toolbar buttons are addressed by fixed index, so reordering the toolbar would change
            ' which buttons this touches.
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
        End If
    End Sub

  ''' <summary>
  ''' Empty: this page has no search rows to move.
  ''' </summary>
  Public Sub MoveSearchRow(ByVal S As String, Optional ByVal Location As Short = -1) Implements ITab.MoveSearchRow
  End Sub
  ''' <summary>
  ''' Fits the page to R and centres the group box horizontally. Before InitTab, G is Nothing, so
  ''' the early exit avoids a null reference. Below 700 pixels wide the group also sits a third of
  ''' the way down the spare height, never above 1; from 700 up it stays at the top.
  ''' </summary>
  Public Sub Resize(ByVal R As System.Drawing.Rectangle) Implements ITab.Resize
    Dim XCenter As Integer   'Finds the center of the screen
    Dim XCenter2 As Integer   'Finds the center of the second group box on Tab 3
    If _initialized = False Then Exit Sub
    TP.Size = R.Size
    XCenter = (R.Width - 450) \ 2
    XCenter2 = (R.Width - 750) \ 2
    If XCenter < 0 Then XCenter = 0
    If XCenter2 < 0 Then XCenter2 = 0

    If TP.Width < 700 Then
      ' The division gives a Double that Option Strict Off converts to Integer by rounding half to
      ' even: a 601-pixel page gives (601-450)/2 = 75.5, so Left becomes 76; a page narrower than
      ' 450 gives a negative Left.
      G.Left = (TP.Width - G.Width) / 2
      ' Example: a page height of 520 and a group height of 400 give (520-400)/3 = 40. If the
      ' group is taller than the page, the value is negative and Math.Max holds it at 1.
      G.Top = Math.Max(1, (TP.Height - G.Height) / 3)
    Else
      G.Left = (TP.Width - G.Width) / 2
      G.Top = 1
    End If
  End Sub
  ''' <summary>
  ''' Returns Nothing, so this page offers no default button.
  ''' </summary>
  Public Function GetAcceptButton() As Button Implements ITab.GetAcceptButton
    Return Nothing
  End Function
  ''' <summary>
  ''' Replaces the collection stored at construction.
  ''' </summary>
  Public Sub UpdateExercises(ByRef Exers As CExercises) Implements ITab.UpdateExercises
    Exercises = Exers
  End Sub

  ''' <summary>
  ''' Empty for this page.
  ''' </summary>
  Public Sub LBFocus() Implements ITab.LBFocus
  End Sub

  Public Sub MenuChange() Implements ITab.MenuChange
  End Sub

  Public Sub ChangeSearchType(ByVal ClearFlag As Boolean, ByVal SearchFlag As Boolean) Implements ITab.ChangeSearchType

  End Sub
End Class
