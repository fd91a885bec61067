Partial Class FmSet
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmSet))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBOK = New System.Windows.Forms.Button()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.PBHelp = New System.Windows.Forms.Button()
        Me.TBMain = New Selvotro.CTabControlCustom()
        Me.TPGeneral = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.CBMultiline = New System.Windows.Forms.CheckBox()
        Me.CBNoHelpTip = New System.Windows.Forms.CheckBox()
        Me.CBCheckUpdate = New System.Windows.Forms.CheckBox()
        Me.EnBackupDirectory = New System.Windows.Forms.TextBox()
        Me.EnBackupDays = New System.Windows.Forms.NumericUpDown()
        Me.CBSmartSearch = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.CBPDF = New System.Windows.Forms.CheckBox()
        Me.CBActual = New System.Windows.Forms.CheckBox()
        Me.CBMetric = New System.Windows.Forms.CheckBox()
        Me.CBHideToolbar = New System.Windows.Forms.CheckBox()
        Me.CBEmail = New System.Windows.Forms.CheckBox()
        Me.GSearch = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RBTabPic = New System.Windows.Forms.RadioButton()
        Me.RBTabPicName = New System.Windows.Forms.RadioButton()
        Me.RBTabList = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RBCommon = New System.Windows.Forms.RadioButton()
        Me.RBAnatomical = New System.Windows.Forms.RadioButton()
        Me.CmSearchTab = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RBPicture = New System.Windows.Forms.RadioButton()
        Me.RBList = New System.Windows.Forms.RadioButton()
        Me.CBTips = New System.Windows.Forms.CheckBox()
        Me.CBBubble = New System.Windows.Forms.CheckBox()
        Me.PBExerPro = New System.Windows.Forms.Button()
        Me.GNetwork = New System.Windows.Forms.GroupBox()
        Me.PBAdd = New System.Windows.Forms.Button()
        Me.LNetworkCopies = New System.Windows.Forms.Label()
        Me.PBLanguage = New System.Windows.Forms.Button()
        Me.TPReports = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.CBTimeComment = New System.Windows.Forms.CheckBox()
        Me.CBPrintDialog = New System.Windows.Forms.CheckBox()
        Me.CBRest = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RBExercise4 = New System.Windows.Forms.RadioButton()
        Me.RBExercise9 = New System.Windows.Forms.RadioButton()
        Me.RBExercise24 = New System.Windows.Forms.RadioButton()
        Me.RBNone = New System.Windows.Forms.RadioButton()
        Me.RBAerobics = New System.Windows.Forms.RadioButton()
        Me.RBExercise12 = New System.Windows.Forms.RadioButton()
        Me.RBExercise6 = New System.Windows.Forms.RadioButton()
        Me.RBExercise3 = New System.Windows.Forms.RadioButton()
        Me.RBExercise2 = New System.Windows.Forms.RadioButton()
        Me.RBExercise1 = New System.Windows.Forms.RadioButton()
        Me.GReports = New System.Windows.Forms.GroupBox()
        Me.CBWorkoutBPM = New System.Windows.Forms.CheckBox()
        Me.CBCover = New System.Windows.Forms.CheckBox()
        Me.CBSite = New System.Windows.Forms.CheckBox()
        Me.CBWorkoutBlank = New System.Windows.Forms.CheckBox()
        Me.CBWorkout = New System.Windows.Forms.CheckBox()
        Me.CBChart = New System.Windows.Forms.CheckBox()
        Me.CBChartPic = New System.Windows.Forms.CheckBox()
        Me.CBDateGrid = New System.Windows.Forms.CheckBox()
        Me.GOptions = New System.Windows.Forms.GroupBox()
        Me.CBSignature = New System.Windows.Forms.CheckBox()
        Me.CBSubLines = New System.Windows.Forms.CheckBox()
        Me.GPictures = New System.Windows.Forms.GroupBox()
        Me.RBLeft = New System.Windows.Forms.RadioButton()
        Me.RBRight = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EnGridStart = New System.Windows.Forms.NumericUpDown()
        Me.CBPics = New System.Windows.Forms.CheckBox()
        Me.CBDates = New System.Windows.Forms.CheckBox()
        Me.CBBlanks = New System.Windows.Forms.CheckBox()
        Me.CBNumber = New System.Windows.Forms.CheckBox()
        Me.CBTitles = New System.Windows.Forms.CheckBox()
        Me.EnDays = New System.Windows.Forms.NumericUpDown()
        Me.LGridDays = New System.Windows.Forms.Label()
        Me.LGridStartDate = New System.Windows.Forms.Label()
        Me.CBCommon = New System.Windows.Forms.CheckBox()
        Me.PBStock = New System.Windows.Forms.Button()
        Me.TPMargins = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.PBRestoreDefaults = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.EnCBottom = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.EnCTop = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.EnCRight = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.EnCLeft = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.EnBottom = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.EnTop = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.EnRight = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.EnLeft = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TPDocumentation = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.EnHL7 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBHL7 = New System.Windows.Forms.CheckBox()
        Me.EnPDFDirectory = New System.Windows.Forms.TextBox()
        Me.CBSavePDF = New System.Windows.Forms.CheckBox()
        Me.CBClipboard = New System.Windows.Forms.CheckBox()
        Me.TPExercise = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.EnRepetitions = New System.Windows.Forms.NumericUpDown()
        Me.EnSets = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.EnWeightPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RBWDecrease = New System.Windows.Forms.RadioButton()
        Me.RBWConstant = New System.Windows.Forms.RadioButton()
        Me.RBWIncrease = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.EnRepPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.RBRConstant = New System.Windows.Forms.RadioButton()
        Me.RBRDecrease = New System.Windows.Forms.RadioButton()
        Me.RBRIncrease = New System.Windows.Forms.RadioButton()
        Me.TPFacility = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.EnFacilityInfo = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.EnFax = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.EnZip = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.EnState = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.EnWebsite = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.EnPhone = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.EnCity = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.EnAddress3 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.EnAddress2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.EnAddress1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EnSlogan = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.EnFacility = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PBLogos = New System.Windows.Forms.Button()
        Me.TPSecurity = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.EnTimeout = New System.Windows.Forms.NumericUpDown()
        Me.GUsers = New System.Windows.Forms.GroupBox()
        Me.PBDeleteUser = New System.Windows.Forms.Button()
        Me.PBEditUser = New System.Windows.Forms.Button()
        Me.PBAddUser = New System.Windows.Forms.Button()
        Me.LBUsers = New System.Windows.Forms.ListBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CBTimeout = New System.Windows.Forms.CheckBox()
        Me.CBPassword = New System.Windows.Forms.CheckBox()
        Me.TPEmail = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GEmail = New System.Windows.Forms.GroupBox()
        Me.CBSend = New System.Windows.Forms.CheckBox()
        Me.EnCCAddress = New System.Windows.Forms.TextBox()
        Me.LCC = New System.Windows.Forms.Label()
        Me.GServer = New System.Windows.Forms.GroupBox()
        Me.CBAuth = New System.Windows.Forms.CheckBox()
        Me.EnPassword = New System.Windows.Forms.TextBox()
        Me.EnUser = New System.Windows.Forms.TextBox()
        Me.EnServer = New System.Windows.Forms.TextBox()
        Me.LPassword = New System.Windows.Forms.Label()
        Me.LUser = New System.Windows.Forms.Label()
        Me.LServer = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RBServer = New System.Windows.Forms.RadioButton()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.RBNoServer = New System.Windows.Forms.RadioButton()
        Me.TPMaster = New Selvotro.CTabControlCustom.custom_TabPage()
        Me.PBVideo = New System.Windows.Forms.Button()
        Me.CBVideo = New System.Windows.Forms.CheckBox()
        Me.PBLeftRight = New System.Windows.Forms.Button()
        Me.CBReview = New System.Windows.Forms.CheckBox()
        Me.CBTranslate = New System.Windows.Forms.CheckBox()
        Me.PBTimeStamp = New System.Windows.Forms.Button()
        Me.PBPicture = New System.Windows.Forms.Button()
        Me.EnHelpPath = New System.Windows.Forms.TextBox()
        Me.EnDBM = New System.Windows.Forms.TextBox()
        Me.EnPicPath = New System.Windows.Forms.TextBox()
        Me.CBMaster = New System.Windows.Forms.CheckBox()
        Me.CBNoNames = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EnOffice = New System.Windows.Forms.TextBox()
        Me.LOffice = New System.Windows.Forms.Label()
        Me.TBMain.SuspendLayout()
        Me.TPGeneral.SuspendLayout()
        CType(Me.EnBackupDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GSearch.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GNetwork.SuspendLayout()
        Me.TPReports.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GReports.SuspendLayout()
        Me.GOptions.SuspendLayout()
        Me.GPictures.SuspendLayout()
        CType(Me.EnGridStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPMargins.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TPDocumentation.SuspendLayout()
        Me.TPExercise.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.EnWeightPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.EnRepPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPFacility.SuspendLayout()
        Me.TPSecurity.SuspendLayout()
        CType(Me.EnTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GUsers.SuspendLayout()
        Me.TPEmail.SuspendLayout()
        Me.GEmail.SuspendLayout()
        Me.GServer.SuspendLayout()
        Me.TPMaster.SuspendLayout()
        Me.SuspendLayout()
        '
        'PBOK
        '
        Me.PBOK.AccessibleDescription = "Ok"
        Me.PBOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOK.Image = CType(resources.GetObject("PBOK.Image"), System.Drawing.Image)
        Me.PBOK.Location = New System.Drawing.Point(275, 287)
        Me.PBOK.Name = "PBOK"
        Me.PBOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOK.Size = New System.Drawing.Size(63, 39)
        Me.PBOK.TabIndex = 10
        Me.PBOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOK.UseVisualStyleBackColor = False
        '
        'PBCancel
        '
        Me.PBCancel.AccessibleDescription = "Cancel"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(347, 287)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 11
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(421, 287)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 12
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'TBMain
        '
        Me.TBMain.Controls.Add(Me.TPGeneral)
        Me.TBMain.Controls.Add(Me.TPReports)
        Me.TBMain.Controls.Add(Me.TPMargins)
        Me.TBMain.Controls.Add(Me.TPDocumentation)
        Me.TBMain.Controls.Add(Me.TPExercise)
        Me.TBMain.Controls.Add(Me.TPFacility)
        Me.TBMain.Controls.Add(Me.TPSecurity)
        Me.TBMain.Controls.Add(Me.TPEmail)
        Me.TBMain.Controls.Add(Me.TPMaster)
        Me.TBMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TBMain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBMain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TBMain.ItemSize = New System.Drawing.Size(55, 19)
        Me.TBMain.Location = New System.Drawing.Point(0, 2)
        Me.TBMain.Name = "TBMain"
        Me.TBMain.SelectedIndex = 0
        Me.TBMain.Size = New System.Drawing.Size(758, 280)
        Me.TBMain.TabIndex = 0
        '
        'TPGeneral
        '
        Me.TPGeneral.BackColor = System.Drawing.Color.Silver
        Me.TPGeneral.Controls.Add(Me.CBMultiline)
        Me.TPGeneral.Controls.Add(Me.CBNoHelpTip)
        Me.TPGeneral.Controls.Add(Me.CBCheckUpdate)
        Me.TPGeneral.Controls.Add(Me.EnBackupDirectory)
        Me.TPGeneral.Controls.Add(Me.EnBackupDays)
        Me.TPGeneral.Controls.Add(Me.CBSmartSearch)
        Me.TPGeneral.Controls.Add(Me.Label27)
        Me.TPGeneral.Controls.Add(Me.Label26)
        Me.TPGeneral.Controls.Add(Me.Label25)
        Me.TPGeneral.Controls.Add(Me.CBPDF)
        Me.TPGeneral.Controls.Add(Me.CBActual)
        Me.TPGeneral.Controls.Add(Me.CBMetric)
        Me.TPGeneral.Controls.Add(Me.CBHideToolbar)
        Me.TPGeneral.Controls.Add(Me.CBEmail)
        Me.TPGeneral.Controls.Add(Me.GSearch)
        Me.TPGeneral.Controls.Add(Me.CBTips)
        Me.TPGeneral.Controls.Add(Me.CBBubble)
        Me.TPGeneral.Controls.Add(Me.PBExerPro)
        Me.TPGeneral.Controls.Add(Me.GNetwork)
        Me.TPGeneral.Controls.Add(Me.PBLanguage)
        Me.TPGeneral.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPGeneral.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TPGeneral.Location = New System.Drawing.Point(4, 23)
        Me.TPGeneral.Name = "TPGeneral"
        Me.TPGeneral.Size = New System.Drawing.Size(750, 253)
        Me.TPGeneral.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPGeneral.TabForeColor = System.Drawing.Color.Black
        Me.TPGeneral.TabIndex = 0
        Me.TPGeneral.Text = "General"
        '
        'CBMultiline
        '
        Me.CBMultiline.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBMultiline.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBMultiline.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBMultiline.ForeColor = System.Drawing.Color.Black
        Me.CBMultiline.Location = New System.Drawing.Point(268, 4)
        Me.CBMultiline.Name = "CBMultiline"
        Me.CBMultiline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBMultiline.Size = New System.Drawing.Size(146, 17)
        Me.CBMultiline.TabIndex = 19
        Me.CBMultiline.Text = "Show All Tabs"
        Me.ToolTip1.SetToolTip(Me.CBMultiline, "Disables the email function within the program")
        Me.CBMultiline.UseVisualStyleBackColor = False
        '
        'CBNoHelpTip
        '
        Me.CBNoHelpTip.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBNoHelpTip.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBNoHelpTip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBNoHelpTip.ForeColor = System.Drawing.Color.Black
        Me.CBNoHelpTip.Location = New System.Drawing.Point(6, 47)
        Me.CBNoHelpTip.Name = "CBNoHelpTip"
        Me.CBNoHelpTip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBNoHelpTip.Size = New System.Drawing.Size(221, 22)
        Me.CBNoHelpTip.TabIndex = 2
        Me.CBNoHelpTip.Text = "Do Not Show Tip about Help"
        Me.ToolTip1.SetToolTip(Me.CBNoHelpTip, "Show information like this message")
        Me.CBNoHelpTip.UseVisualStyleBackColor = False
        '
        'CBCheckUpdate
        '
        Me.CBCheckUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBCheckUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBCheckUpdate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBCheckUpdate.ForeColor = System.Drawing.Color.Black
        Me.CBCheckUpdate.Location = New System.Drawing.Point(442, 224)
        Me.CBCheckUpdate.Name = "CBCheckUpdate"
        Me.CBCheckUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBCheckUpdate.Size = New System.Drawing.Size(305, 22)
        Me.CBCheckUpdate.TabIndex = 18
        Me.CBCheckUpdate.Text = "Check For Updates Automatically"
        Me.ToolTip1.SetToolTip(Me.CBCheckUpdate, "When searching for exercises disables criteria which are not relevant")
        Me.CBCheckUpdate.UseVisualStyleBackColor = False
        '
        'EnBackupDirectory
        '
        Me.EnBackupDirectory.AcceptsReturn = True
        Me.EnBackupDirectory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnBackupDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnBackupDirectory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnBackupDirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnBackupDirectory.Location = New System.Drawing.Point(566, 199)
        Me.EnBackupDirectory.MaxLength = 0
        Me.EnBackupDirectory.Name = "EnBackupDirectory"
        Me.EnBackupDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnBackupDirectory.Size = New System.Drawing.Size(181, 22)
        Me.EnBackupDirectory.TabIndex = 16
        '
        'EnBackupDays
        '
        Me.EnBackupDays.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnBackupDays.Location = New System.Drawing.Point(553, 171)
        Me.EnBackupDays.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.EnBackupDays.Name = "EnBackupDays"
        Me.EnBackupDays.Size = New System.Drawing.Size(48, 22)
        Me.EnBackupDays.TabIndex = 13
        '
        'CBSmartSearch
        '
        Me.CBSmartSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBSmartSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBSmartSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSmartSearch.ForeColor = System.Drawing.Color.Black
        Me.CBSmartSearch.Location = New System.Drawing.Point(268, 57)
        Me.CBSmartSearch.Name = "CBSmartSearch"
        Me.CBSmartSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBSmartSearch.Size = New System.Drawing.Size(196, 17)
        Me.CBSmartSearch.TabIndex = 5
        Me.CBSmartSearch.Text = "Enable Smart Search"
        Me.ToolTip1.SetToolTip(Me.CBSmartSearch, "When searching for exercises disables criteria which are not relevant")
        Me.CBSmartSearch.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(447, 203)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(124, 21)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "Backup Directory:"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(607, 173)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(53, 21)
        Me.Label26.TabIndex = 14
        Me.Label26.Text = "days."
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(447, 173)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(100, 21)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = "Backup every"
        '
        'CBPDF
        '
        Me.CBPDF.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBPDF.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBPDF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBPDF.ForeColor = System.Drawing.Color.Black
        Me.CBPDF.Location = New System.Drawing.Point(3, 224)
        Me.CBPDF.Name = "CBPDF"
        Me.CBPDF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPDF.Size = New System.Drawing.Size(438, 22)
        Me.CBPDF.TabIndex = 17
        Me.CBPDF.Text = "Use PDF for printing (Only check if directed to by ElteTo support)"
        Me.CBPDF.UseVisualStyleBackColor = False
        '
        'CBActual
        '
        Me.CBActual.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBActual.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBActual.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBActual.ForeColor = System.Drawing.Color.Black
        Me.CBActual.Location = New System.Drawing.Point(482, 38)
        Me.CBActual.Name = "CBActual"
        Me.CBActual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBActual.Size = New System.Drawing.Size(178, 36)
        Me.CBActual.TabIndex = 7
        Me.CBActual.Text = "Default exercise weight to actual performed"
        Me.ToolTip1.SetToolTip(Me.CBActual, "When searching for exercises disables criteria which are not relevant")
        Me.CBActual.UseVisualStyleBackColor = False
        '
        'CBMetric
        '
        Me.CBMetric.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBMetric.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBMetric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBMetric.ForeColor = System.Drawing.Color.Black
        Me.CBMetric.Location = New System.Drawing.Point(482, 4)
        Me.CBMetric.Name = "CBMetric"
        Me.CBMetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBMetric.Size = New System.Drawing.Size(180, 34)
        Me.CBMetric.TabIndex = 6
        Me.CBMetric.Text = "Metric (Use Kilograms instead of pounds)"
        Me.ToolTip1.SetToolTip(Me.CBMetric, "When searching for exercises disables criteria which are not relevant")
        Me.CBMetric.UseVisualStyleBackColor = False
        '
        'CBHideToolbar
        '
        Me.CBHideToolbar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBHideToolbar.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBHideToolbar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBHideToolbar.ForeColor = System.Drawing.Color.Black
        Me.CBHideToolbar.Location = New System.Drawing.Point(268, 38)
        Me.CBHideToolbar.Name = "CBHideToolbar"
        Me.CBHideToolbar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBHideToolbar.Size = New System.Drawing.Size(208, 17)
        Me.CBHideToolbar.TabIndex = 4
        Me.CBHideToolbar.Text = "Hide Toolbar on Main Screen"
        Me.CBHideToolbar.UseVisualStyleBackColor = False
        '
        'CBEmail
        '
        Me.CBEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBEmail.ForeColor = System.Drawing.Color.Black
        Me.CBEmail.Location = New System.Drawing.Point(268, 21)
        Me.CBEmail.Name = "CBEmail"
        Me.CBEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBEmail.Size = New System.Drawing.Size(114, 17)
        Me.CBEmail.TabIndex = 3
        Me.CBEmail.Text = "Disable Email"
        Me.ToolTip1.SetToolTip(Me.CBEmail, "Disables the email function within the program")
        Me.CBEmail.UseVisualStyleBackColor = False
        '
        'GSearch
        '
        Me.GSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GSearch.Controls.Add(Me.GroupBox9)
        Me.GSearch.Controls.Add(Me.GroupBox1)
        Me.GSearch.Controls.Add(Me.CmSearchTab)
        Me.GSearch.Controls.Add(Me.Label10)
        Me.GSearch.Controls.Add(Me.GroupBox2)
        Me.GSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GSearch.ForeColor = System.Drawing.Color.Black
        Me.GSearch.Location = New System.Drawing.Point(23, 70)
        Me.GSearch.Name = "GSearch"
        Me.GSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GSearch.Size = New System.Drawing.Size(704, 90)
        Me.GSearch.TabIndex = 9
        Me.GSearch.TabStop = False
        Me.GSearch.Text = "Search Options:"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox9.Controls.Add(Me.RBTabPic)
        Me.GroupBox9.Controls.Add(Me.RBTabPicName)
        Me.GroupBox9.Controls.Add(Me.RBTabList)
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(219, 44)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox9.Size = New System.Drawing.Size(281, 42)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Default Tab Search Option:"
        '
        'RBTabPic
        '
        Me.RBTabPic.ForeColor = System.Drawing.Color.Black
        Me.RBTabPic.Location = New System.Drawing.Point(200, 16)
        Me.RBTabPic.Name = "RBTabPic"
        Me.RBTabPic.Size = New System.Drawing.Size(75, 22)
        Me.RBTabPic.TabIndex = 2
        Me.RBTabPic.Text = "Picture"
        '
        'RBTabPicName
        '
        Me.RBTabPicName.ForeColor = System.Drawing.Color.Black
        Me.RBTabPicName.Location = New System.Drawing.Point(65, 16)
        Me.RBTabPicName.Name = "RBTabPicName"
        Me.RBTabPicName.Size = New System.Drawing.Size(134, 22)
        Me.RBTabPicName.TabIndex = 1
        Me.RBTabPicName.Text = "Picture w/ name"
        '
        'RBTabList
        '
        Me.RBTabList.ForeColor = System.Drawing.Color.Black
        Me.RBTabList.Location = New System.Drawing.Point(8, 16)
        Me.RBTabList.Name = "RBTabList"
        Me.RBTabList.Size = New System.Drawing.Size(51, 22)
        Me.RBTabList.TabIndex = 0
        Me.RBTabList.Text = "List"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.RBCommon)
        Me.GroupBox1.Controls.Add(Me.RBAnatomical)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(506, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(190, 42)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Exercise Name Default:"
        '
        'RBCommon
        '
        Me.RBCommon.Location = New System.Drawing.Point(105, 22)
        Me.RBCommon.Name = "RBCommon"
        Me.RBCommon.Size = New System.Drawing.Size(81, 16)
        Me.RBCommon.TabIndex = 1
        Me.RBCommon.Text = "Common"
        Me.ToolTip1.SetToolTip(Me.RBCommon, "When searching the default name will be common")
        '
        'RBAnatomical
        '
        Me.RBAnatomical.Location = New System.Drawing.Point(8, 22)
        Me.RBAnatomical.Name = "RBAnatomical"
        Me.RBAnatomical.Size = New System.Drawing.Size(98, 16)
        Me.RBAnatomical.TabIndex = 0
        Me.RBAnatomical.Text = "Anatomical"
        Me.ToolTip1.SetToolTip(Me.RBAnatomical, "When searching the default name will be Anatomical")
        '
        'CmSearchTab
        '
        Me.CmSearchTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmSearchTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmSearchTab.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmSearchTab.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmSearchTab.ItemHeight = 16
        Me.CmSearchTab.Location = New System.Drawing.Point(334, 15)
        Me.CmSearchTab.Name = "CmSearchTab"
        Me.CmSearchTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmSearchTab.Size = New System.Drawing.Size(166, 24)
        Me.CmSearchTab.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.CmSearchTab, "Search type to be defaulted on the main search screen")
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(216, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Start Search Tab:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.RBPicture)
        Me.GroupBox2.Controls.Add(Me.RBList)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(8, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(204, 42)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Start Search Type:"
        '
        'RBPicture
        '
        Me.RBPicture.Location = New System.Drawing.Point(94, 16)
        Me.RBPicture.Name = "RBPicture"
        Me.RBPicture.Size = New System.Drawing.Size(102, 22)
        Me.RBPicture.TabIndex = 1
        Me.RBPicture.Text = "Print Layout"
        Me.ToolTip1.SetToolTip(Me.RBPicture, "Starts program with the picture layout on the right")
        '
        'RBList
        '
        Me.RBList.Location = New System.Drawing.Point(8, 16)
        Me.RBList.Name = "RBList"
        Me.RBList.Size = New System.Drawing.Size(84, 22)
        Me.RBList.TabIndex = 0
        Me.RBList.Text = "Print List"
        Me.ToolTip1.SetToolTip(Me.RBList, "Starts program with the list layout")
        '
        'CBTips
        '
        Me.CBTips.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBTips.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBTips.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTips.ForeColor = System.Drawing.Color.Black
        Me.CBTips.Location = New System.Drawing.Point(6, 3)
        Me.CBTips.Name = "CBTips"
        Me.CBTips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBTips.Size = New System.Drawing.Size(156, 22)
        Me.CBTips.TabIndex = 0
        Me.CBTips.Text = "Show Tips at Start"
        Me.CBTips.UseVisualStyleBackColor = False
        '
        'CBBubble
        '
        Me.CBBubble.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBBubble.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBBubble.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBBubble.ForeColor = System.Drawing.Color.Black
        Me.CBBubble.Location = New System.Drawing.Point(6, 25)
        Me.CBBubble.Name = "CBBubble"
        Me.CBBubble.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBBubble.Size = New System.Drawing.Size(156, 22)
        Me.CBBubble.TabIndex = 1
        Me.CBBubble.Text = "Show Popup Help"
        Me.ToolTip1.SetToolTip(Me.CBBubble, "Show information like this message")
        Me.CBBubble.UseVisualStyleBackColor = False
        '
        'PBExerPro
        '
        Me.PBExerPro.AccessibleDescription = "Upgrade to Exercise Pro"
        Me.PBExerPro.BackColor = System.Drawing.SystemColors.Control
        Me.PBExerPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBExerPro.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBExerPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBExerPro.Image = CType(resources.GetObject("PBExerPro.Image"), System.Drawing.Image)
        Me.PBExerPro.Location = New System.Drawing.Point(378, 176)
        Me.PBExerPro.Name = "PBExerPro"
        Me.PBExerPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBExerPro.Size = New System.Drawing.Size(63, 39)
        Me.PBExerPro.TabIndex = 11
        Me.PBExerPro.UseVisualStyleBackColor = False
        '
        'GNetwork
        '
        Me.GNetwork.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GNetwork.Controls.Add(Me.PBAdd)
        Me.GNetwork.Controls.Add(Me.LNetworkCopies)
        Me.GNetwork.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GNetwork.ForeColor = System.Drawing.Color.Black
        Me.GNetwork.Location = New System.Drawing.Point(23, 162)
        Me.GNetwork.Name = "GNetwork"
        Me.GNetwork.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GNetwork.Size = New System.Drawing.Size(340, 56)
        Me.GNetwork.TabIndex = 10
        Me.GNetwork.TabStop = False
        Me.GNetwork.Text = "Network"
        '
        'PBAdd
        '
        Me.PBAdd.AccessibleDescription = "Add"
        Me.PBAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBAdd.Image = CType(resources.GetObject("PBAdd.Image"), System.Drawing.Image)
        Me.PBAdd.Location = New System.Drawing.Point(272, 14)
        Me.PBAdd.Name = "PBAdd"
        Me.PBAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBAdd.Size = New System.Drawing.Size(63, 39)
        Me.PBAdd.TabIndex = 1
        Me.PBAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBAdd.UseVisualStyleBackColor = False
        '
        'LNetworkCopies
        '
        Me.LNetworkCopies.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LNetworkCopies.Cursor = System.Windows.Forms.Cursors.Default
        Me.LNetworkCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNetworkCopies.ForeColor = System.Drawing.Color.Black
        Me.LNetworkCopies.Location = New System.Drawing.Point(8, 24)
        Me.LNetworkCopies.Name = "LNetworkCopies"
        Me.LNetworkCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LNetworkCopies.Size = New System.Drawing.Size(282, 17)
        Me.LNetworkCopies.TabIndex = 0
        Me.LNetworkCopies.Text = "Number of Licensed Copies:"
        '
        'PBLanguage
        '
        Me.PBLanguage.AccessibleDescription = "Add Language"
        Me.PBLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBLanguage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBLanguage.Image = CType(resources.GetObject("PBLanguage.Image"), System.Drawing.Image)
        Me.PBLanguage.Location = New System.Drawing.Point(668, 20)
        Me.PBLanguage.Name = "PBLanguage"
        Me.PBLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBLanguage.Size = New System.Drawing.Size(63, 39)
        Me.PBLanguage.TabIndex = 8
        Me.PBLanguage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBLanguage.UseVisualStyleBackColor = False
        '
        'TPReports
        '
        Me.TPReports.BackColor = System.Drawing.Color.Silver
        Me.TPReports.Controls.Add(Me.CBTimeComment)
        Me.TPReports.Controls.Add(Me.CBPrintDialog)
        Me.TPReports.Controls.Add(Me.CBRest)
        Me.TPReports.Controls.Add(Me.GroupBox6)
        Me.TPReports.Controls.Add(Me.GReports)
        Me.TPReports.Controls.Add(Me.GOptions)
        Me.TPReports.Controls.Add(Me.PBStock)
        Me.TPReports.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPReports.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TPReports.Location = New System.Drawing.Point(4, 23)
        Me.TPReports.Name = "TPReports"
        Me.TPReports.Size = New System.Drawing.Size(750, 253)
        Me.TPReports.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPReports.TabForeColor = System.Drawing.Color.Black
        Me.TPReports.TabIndex = 2
        Me.TPReports.Text = "Reports"
        '
        'CBTimeComment
        '
        Me.CBTimeComment.ForeColor = System.Drawing.Color.Black
        Me.CBTimeComment.Location = New System.Drawing.Point(460, 202)
        Me.CBTimeComment.Name = "CBTimeComment"
        Me.CBTimeComment.Size = New System.Drawing.Size(282, 18)
        Me.CBTimeComment.TabIndex = 7
        Me.CBTimeComment.Text = "Add Time Comment to all Exercise Programs"
        Me.ToolTip1.SetToolTip(Me.CBTimeComment, "Adds a comment to each program stating how long the program will take.")
        '
        'CBPrintDialog
        '
        Me.CBPrintDialog.ForeColor = System.Drawing.Color.Black
        Me.CBPrintDialog.Location = New System.Drawing.Point(3, 202)
        Me.CBPrintDialog.Name = "CBPrintDialog"
        Me.CBPrintDialog.Size = New System.Drawing.Size(254, 18)
        Me.CBPrintDialog.TabIndex = 6
        Me.CBPrintDialog.Text = "Show Print Dialog"
        Me.ToolTip1.SetToolTip(Me.CBPrintDialog, "Show the print dialog when printing")
        '
        'CBRest
        '
        Me.CBRest.ForeColor = System.Drawing.Color.Black
        Me.CBRest.Location = New System.Drawing.Point(460, 184)
        Me.CBRest.Name = "CBRest"
        Me.CBRest.Size = New System.Drawing.Size(282, 18)
        Me.CBRest.TabIndex = 5
        Me.CBRest.Text = "Do not print rest information when only 1 set"
        Me.ToolTip1.SetToolTip(Me.CBRest, "Makes a copy of the patient program to the windows clipboard")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RBExercise4)
        Me.GroupBox6.Controls.Add(Me.RBExercise9)
        Me.GroupBox6.Controls.Add(Me.RBExercise24)
        Me.GroupBox6.Controls.Add(Me.RBNone)
        Me.GroupBox6.Controls.Add(Me.RBAerobics)
        Me.GroupBox6.Controls.Add(Me.RBExercise12)
        Me.GroupBox6.Controls.Add(Me.RBExercise6)
        Me.GroupBox6.Controls.Add(Me.RBExercise3)
        Me.GroupBox6.Controls.Add(Me.RBExercise2)
        Me.GroupBox6.Controls.Add(Me.RBExercise1)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(0, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(462, 80)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Exercise Program Reports:"
        '
        'RBExercise4
        '
        Me.RBExercise4.Location = New System.Drawing.Point(3, 62)
        Me.RBExercise4.Name = "RBExercise4"
        Me.RBExercise4.Size = New System.Drawing.Size(163, 16)
        Me.RBExercise4.TabIndex = 3
        Me.RBExercise4.Text = "4 per page w/ instructions"
        '
        'RBExercise9
        '
        Me.RBExercise9.Location = New System.Drawing.Point(166, 30)
        Me.RBExercise9.Name = "RBExercise9"
        Me.RBExercise9.Size = New System.Drawing.Size(176, 16)
        Me.RBExercise9.TabIndex = 5
        Me.RBExercise9.Text = "9 per page w/o instructions"
        '
        'RBExercise24
        '
        Me.RBExercise24.Location = New System.Drawing.Point(166, 62)
        Me.RBExercise24.Name = "RBExercise24"
        Me.RBExercise24.Size = New System.Drawing.Size(176, 16)
        Me.RBExercise24.TabIndex = 7
        Me.RBExercise24.Text = "24 per page w/o instructions"
        '
        'RBNone
        '
        Me.RBNone.Location = New System.Drawing.Point(342, 30)
        Me.RBNone.Name = "RBNone"
        Me.RBNone.Size = New System.Drawing.Size(52, 16)
        Me.RBNone.TabIndex = 9
        Me.RBNone.Text = "None"
        '
        'RBAerobics
        '
        Me.RBAerobics.Location = New System.Drawing.Point(342, 14)
        Me.RBAerobics.Name = "RBAerobics"
        Me.RBAerobics.Size = New System.Drawing.Size(116, 16)
        Me.RBAerobics.TabIndex = 8
        Me.RBAerobics.Text = "Aerobics w/o text"
        '
        'RBExercise12
        '
        Me.RBExercise12.Location = New System.Drawing.Point(166, 46)
        Me.RBExercise12.Name = "RBExercise12"
        Me.RBExercise12.Size = New System.Drawing.Size(176, 16)
        Me.RBExercise12.TabIndex = 6
        Me.RBExercise12.Text = "12 per page w/o instructions"
        '
        'RBExercise6
        '
        Me.RBExercise6.Location = New System.Drawing.Point(166, 14)
        Me.RBExercise6.Name = "RBExercise6"
        Me.RBExercise6.Size = New System.Drawing.Size(163, 16)
        Me.RBExercise6.TabIndex = 4
        Me.RBExercise6.Text = "6 per page w/ instructions"
        '
        'RBExercise3
        '
        Me.RBExercise3.Location = New System.Drawing.Point(3, 46)
        Me.RBExercise3.Name = "RBExercise3"
        Me.RBExercise3.Size = New System.Drawing.Size(163, 16)
        Me.RBExercise3.TabIndex = 2
        Me.RBExercise3.Text = "3 per page w/ instructions"
        '
        'RBExercise2
        '
        Me.RBExercise2.Location = New System.Drawing.Point(3, 30)
        Me.RBExercise2.Name = "RBExercise2"
        Me.RBExercise2.Size = New System.Drawing.Size(163, 16)
        Me.RBExercise2.TabIndex = 1
        Me.RBExercise2.Text = "2 per page w/ instructions"
        '
        'RBExercise1
        '
        Me.RBExercise1.Location = New System.Drawing.Point(3, 14)
        Me.RBExercise1.Name = "RBExercise1"
        Me.RBExercise1.Size = New System.Drawing.Size(163, 16)
        Me.RBExercise1.TabIndex = 0
        Me.RBExercise1.Text = "1 per page w/ instructions"
        '
        'GReports
        '
        Me.GReports.Controls.Add(Me.CBWorkoutBPM)
        Me.GReports.Controls.Add(Me.CBCover)
        Me.GReports.Controls.Add(Me.CBSite)
        Me.GReports.Controls.Add(Me.CBWorkoutBlank)
        Me.GReports.Controls.Add(Me.CBWorkout)
        Me.GReports.Controls.Add(Me.CBChart)
        Me.GReports.Controls.Add(Me.CBChartPic)
        Me.GReports.Controls.Add(Me.CBDateGrid)
        Me.GReports.ForeColor = System.Drawing.Color.Black
        Me.GReports.Location = New System.Drawing.Point(468, 4)
        Me.GReports.Name = "GReports"
        Me.GReports.Size = New System.Drawing.Size(282, 79)
        Me.GReports.TabIndex = 1
        Me.GReports.TabStop = False
        Me.GReports.Text = "Other Reports:"
        '
        'CBWorkoutBPM
        '
        Me.CBWorkoutBPM.Location = New System.Drawing.Point(142, 30)
        Me.CBWorkoutBPM.Name = "CBWorkoutBPM"
        Me.CBWorkoutBPM.Size = New System.Drawing.Size(138, 18)
        Me.CBWorkoutBPM.TabIndex = 5
        Me.CBWorkoutBPM.Text = "Workout Grid w/BPM"
        '
        'CBCover
        '
        Me.CBCover.Location = New System.Drawing.Point(142, 59)
        Me.CBCover.Name = "CBCover"
        Me.CBCover.Size = New System.Drawing.Size(86, 18)
        Me.CBCover.TabIndex = 7
        Me.CBCover.Text = "Cover Page"
        '
        'CBSite
        '
        Me.CBSite.Location = New System.Drawing.Point(3, 59)
        Me.CBSite.Name = "CBSite"
        Me.CBSite.Size = New System.Drawing.Size(80, 18)
        Me.CBSite.TabIndex = 3
        Me.CBSite.Text = "Site Copy"
        '
        'CBWorkoutBlank
        '
        Me.CBWorkoutBlank.Location = New System.Drawing.Point(142, 44)
        Me.CBWorkoutBlank.Name = "CBWorkoutBlank"
        Me.CBWorkoutBlank.Size = New System.Drawing.Size(138, 18)
        Me.CBWorkoutBlank.TabIndex = 6
        Me.CBWorkoutBlank.Text = "Workout Grid - Blank"
        '
        'CBWorkout
        '
        Me.CBWorkout.Location = New System.Drawing.Point(142, 15)
        Me.CBWorkout.Name = "CBWorkout"
        Me.CBWorkout.Size = New System.Drawing.Size(104, 18)
        Me.CBWorkout.TabIndex = 4
        Me.CBWorkout.Text = "Workout Grid"
        '
        'CBChart
        '
        Me.CBChart.Location = New System.Drawing.Point(3, 44)
        Me.CBChart.Name = "CBChart"
        Me.CBChart.Size = New System.Drawing.Size(134, 18)
        Me.CBChart.TabIndex = 2
        Me.CBChart.Text = "Chart Copy w/o Pics"
        '
        'CBChartPic
        '
        Me.CBChartPic.Location = New System.Drawing.Point(3, 29)
        Me.CBChartPic.Name = "CBChartPic"
        Me.CBChartPic.Size = New System.Drawing.Size(128, 18)
        Me.CBChartPic.TabIndex = 1
        Me.CBChartPic.Text = "Chart Copy w/ Pics"
        '
        'CBDateGrid
        '
        Me.CBDateGrid.Location = New System.Drawing.Point(3, 15)
        Me.CBDateGrid.Name = "CBDateGrid"
        Me.CBDateGrid.Size = New System.Drawing.Size(76, 18)
        Me.CBDateGrid.TabIndex = 0
        Me.CBDateGrid.Text = "Date Grid"
        '
        'GOptions
        '
        Me.GOptions.Controls.Add(Me.CBSignature)
        Me.GOptions.Controls.Add(Me.CBSubLines)
        Me.GOptions.Controls.Add(Me.GPictures)
        Me.GOptions.Controls.Add(Me.Label7)
        Me.GOptions.Controls.Add(Me.EnGridStart)
        Me.GOptions.Controls.Add(Me.CBPics)
        Me.GOptions.Controls.Add(Me.CBDates)
        Me.GOptions.Controls.Add(Me.CBBlanks)
        Me.GOptions.Controls.Add(Me.CBNumber)
        Me.GOptions.Controls.Add(Me.CBTitles)
        Me.GOptions.Controls.Add(Me.EnDays)
        Me.GOptions.Controls.Add(Me.LGridDays)
        Me.GOptions.Controls.Add(Me.LGridStartDate)
        Me.GOptions.Controls.Add(Me.CBCommon)
        Me.GOptions.ForeColor = System.Drawing.Color.Black
        Me.GOptions.Location = New System.Drawing.Point(3, 87)
        Me.GOptions.Name = "GOptions"
        Me.GOptions.Size = New System.Drawing.Size(747, 96)
        Me.GOptions.TabIndex = 2
        Me.GOptions.TabStop = False
        Me.GOptions.Text = "Default Report Options:"
        '
        'CBSignature
        '
        Me.CBSignature.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBSignature.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBSignature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSignature.ForeColor = System.Drawing.Color.Black
        Me.CBSignature.Location = New System.Drawing.Point(569, 33)
        Me.CBSignature.Name = "CBSignature"
        Me.CBSignature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBSignature.Size = New System.Drawing.Size(175, 18)
        Me.CBSignature.TabIndex = 11
        Me.CBSignature.Text = "Do Not Print Signature Line"
        Me.ToolTip1.SetToolTip(Me.CBSignature, "Does not print a date on the report")
        Me.CBSignature.UseVisualStyleBackColor = False
        '
        'CBSubLines
        '
        Me.CBSubLines.Location = New System.Drawing.Point(320, 69)
        Me.CBSubLines.Name = "CBSubLines"
        Me.CBSubLines.Size = New System.Drawing.Size(254, 23)
        Me.CBSubLines.TabIndex = 13
        Me.CBSubLines.Text = "Print Sub-Lines on Workout Grid"
        Me.ToolTip1.SetToolTip(Me.CBSubLines, "Makes a copy of the patient program to the windows clipboard")
        '
        'GPictures
        '
        Me.GPictures.Controls.Add(Me.RBLeft)
        Me.GPictures.Controls.Add(Me.RBRight)
        Me.GPictures.Location = New System.Drawing.Point(215, 20)
        Me.GPictures.Name = "GPictures"
        Me.GPictures.Size = New System.Drawing.Size(103, 38)
        Me.GPictures.TabIndex = 5
        Me.GPictures.TabStop = False
        Me.GPictures.Text = "Pictures:"
        '
        'RBLeft
        '
        Me.RBLeft.Checked = True
        Me.RBLeft.Location = New System.Drawing.Point(4, 17)
        Me.RBLeft.Name = "RBLeft"
        Me.RBLeft.Size = New System.Drawing.Size(43, 16)
        Me.RBLeft.TabIndex = 0
        Me.RBLeft.TabStop = True
        Me.RBLeft.Text = "Left"
        Me.ToolTip1.SetToolTip(Me.RBLeft, "All pictures will be printed with a left orientation by default")
        '
        'RBRight
        '
        Me.RBRight.Location = New System.Drawing.Point(49, 17)
        Me.RBRight.Name = "RBRight"
        Me.RBRight.Size = New System.Drawing.Size(51, 17)
        Me.RBRight.TabIndex = 1
        Me.RBRight.Text = "Right"
        Me.ToolTip1.SetToolTip(Me.RBRight, "All pictures will be printed with a right orientation by default")
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(182, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(34, 17)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Days"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnGridStart
        '
        Me.EnGridStart.BackColor = System.Drawing.Color.Silver
        Me.EnGridStart.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnGridStart.Location = New System.Drawing.Point(148, 18)
        Me.EnGridStart.Name = "EnGridStart"
        Me.EnGridStart.Size = New System.Drawing.Size(34, 22)
        Me.EnGridStart.TabIndex = 1
        '
        'CBPics
        '
        Me.CBPics.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBPics.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBPics.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBPics.ForeColor = System.Drawing.Color.Black
        Me.CBPics.Location = New System.Drawing.Point(320, 51)
        Me.CBPics.Name = "CBPics"
        Me.CBPics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPics.Size = New System.Drawing.Size(264, 18)
        Me.CBPics.TabIndex = 12
        Me.CBPics.Text = "Print Alternate/Color Images When Available"
        Me.ToolTip1.SetToolTip(Me.CBPics, "If alternative pictures exist will use them by default")
        Me.CBPics.UseVisualStyleBackColor = False
        '
        'CBDates
        '
        Me.CBDates.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBDates.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBDates.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDates.ForeColor = System.Drawing.Color.Black
        Me.CBDates.Location = New System.Drawing.Point(569, 15)
        Me.CBDates.Name = "CBDates"
        Me.CBDates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBDates.Size = New System.Drawing.Size(117, 18)
        Me.CBDates.TabIndex = 8
        Me.CBDates.Text = "Do Not Print Dates"
        Me.ToolTip1.SetToolTip(Me.CBDates, "Does not print a date on the report")
        Me.CBDates.UseVisualStyleBackColor = False
        '
        'CBBlanks
        '
        Me.CBBlanks.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBBlanks.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBBlanks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBBlanks.ForeColor = System.Drawing.Color.Black
        Me.CBBlanks.Location = New System.Drawing.Point(465, 34)
        Me.CBBlanks.Name = "CBBlanks"
        Me.CBBlanks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBBlanks.Size = New System.Drawing.Size(96, 17)
        Me.CBBlanks.TabIndex = 10
        Me.CBBlanks.Text = "Print Blanks"
        Me.ToolTip1.SetToolTip(Me.CBBlanks, "Prints blank values for exercise specific information so it may be filled in with" & _
                " a pen later")
        Me.CBBlanks.UseVisualStyleBackColor = False
        '
        'CBNumber
        '
        Me.CBNumber.Location = New System.Drawing.Point(465, 16)
        Me.CBNumber.Name = "CBNumber"
        Me.CBNumber.Size = New System.Drawing.Size(110, 17)
        Me.CBNumber.TabIndex = 7
        Me.CBNumber.Text = "Print Exercise #"
        Me.ToolTip1.SetToolTip(Me.CBNumber, "Prints the exercise number in the title")
        '
        'CBTitles
        '
        Me.CBTitles.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBTitles.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBTitles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTitles.ForeColor = System.Drawing.Color.Black
        Me.CBTitles.Location = New System.Drawing.Point(320, 16)
        Me.CBTitles.Name = "CBTitles"
        Me.CBTitles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBTitles.Size = New System.Drawing.Size(148, 17)
        Me.CBTitles.TabIndex = 6
        Me.CBTitles.Text = "Print Anatomical Titles"
        Me.ToolTip1.SetToolTip(Me.CBTitles, "Prints anatomical exercise titles with each exercise on the patient report")
        Me.CBTitles.UseVisualStyleBackColor = False
        '
        'EnDays
        '
        Me.EnDays.BackColor = System.Drawing.Color.Silver
        Me.EnDays.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnDays.Location = New System.Drawing.Point(147, 40)
        Me.EnDays.Name = "EnDays"
        Me.EnDays.Size = New System.Drawing.Size(44, 22)
        Me.EnDays.TabIndex = 4
        '
        'LGridDays
        '
        Me.LGridDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LGridDays.Cursor = System.Windows.Forms.Cursors.Default
        Me.LGridDays.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LGridDays.ForeColor = System.Drawing.Color.Black
        Me.LGridDays.Location = New System.Drawing.Point(82, 42)
        Me.LGridDays.Name = "LGridDays"
        Me.LGridDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LGridDays.Size = New System.Drawing.Size(62, 17)
        Me.LGridDays.TabIndex = 3
        Me.LGridDays.Text = "Grid Days:"
        Me.LGridDays.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LGridStartDate
        '
        Me.LGridStartDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LGridStartDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LGridStartDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LGridStartDate.ForeColor = System.Drawing.Color.Black
        Me.LGridStartDate.Location = New System.Drawing.Point(5, 20)
        Me.LGridStartDate.Name = "LGridStartDate"
        Me.LGridStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LGridStartDate.Size = New System.Drawing.Size(141, 16)
        Me.LGridStartDate.TabIndex = 0
        Me.LGridStartDate.Text = "Grid Start Date - Today + "
        Me.LGridStartDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CBCommon
        '
        Me.CBCommon.Location = New System.Drawing.Point(320, 33)
        Me.CBCommon.Name = "CBCommon"
        Me.CBCommon.Size = New System.Drawing.Size(136, 18)
        Me.CBCommon.TabIndex = 9
        Me.CBCommon.Text = "Print Common Name"
        Me.ToolTip1.SetToolTip(Me.CBCommon, "Prints common exercise titles with each exercise on the patient report")
        '
        'PBStock
        '
        Me.PBStock.AccessibleDescription = "Stock Comments"
        Me.PBStock.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBStock.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBStock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBStock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBStock.Image = CType(resources.GetObject("PBStock.Image"), System.Drawing.Image)
        Me.PBStock.Location = New System.Drawing.Point(342, 184)
        Me.PBStock.Name = "PBStock"
        Me.PBStock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBStock.Size = New System.Drawing.Size(63, 39)
        Me.PBStock.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.PBStock, "Create/edit stock comments")
        Me.PBStock.UseVisualStyleBackColor = False
        '
        'TPMargins
        '
        Me.TPMargins.BackColor = System.Drawing.Color.Silver
        Me.TPMargins.Controls.Add(Me.PBRestoreDefaults)
        Me.TPMargins.Controls.Add(Me.GroupBox8)
        Me.TPMargins.Controls.Add(Me.GroupBox7)
        Me.TPMargins.Location = New System.Drawing.Point(4, 23)
        Me.TPMargins.Name = "TPMargins"
        Me.TPMargins.Size = New System.Drawing.Size(750, 253)
        Me.TPMargins.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPMargins.TabForeColor = System.Drawing.Color.Black
        Me.TPMargins.TabIndex = 7
        Me.TPMargins.Text = "Report Margins"
        '
        'PBRestoreDefaults
        '
        Me.PBRestoreDefaults.AccessibleDescription = "Restore Defaults"
        Me.PBRestoreDefaults.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBRestoreDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBRestoreDefaults.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBRestoreDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBRestoreDefaults.Image = CType(resources.GetObject("PBRestoreDefaults.Image"), System.Drawing.Image)
        Me.PBRestoreDefaults.Location = New System.Drawing.Point(343, 180)
        Me.PBRestoreDefaults.Name = "PBRestoreDefaults"
        Me.PBRestoreDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBRestoreDefaults.Size = New System.Drawing.Size(63, 39)
        Me.PBRestoreDefaults.TabIndex = 2
        Me.PBRestoreDefaults.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBRestoreDefaults.UseVisualStyleBackColor = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.EnCBottom)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Controls.Add(Me.EnCTop)
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Controls.Add(Me.EnCRight)
        Me.GroupBox8.Controls.Add(Me.Label34)
        Me.GroupBox8.Controls.Add(Me.EnCLeft)
        Me.GroupBox8.Controls.Add(Me.Label35)
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(143, 98)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(464, 57)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Chart Copy Margins (in inches):"
        '
        'EnCBottom
        '
        Me.EnCBottom.AcceptsReturn = True
        Me.EnCBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnCBottom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnCBottom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnCBottom.Location = New System.Drawing.Point(410, 26)
        Me.EnCBottom.MaxLength = 0
        Me.EnCBottom.Name = "EnCBottom"
        Me.EnCBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnCBottom.Size = New System.Drawing.Size(39, 22)
        Me.EnCBottom.TabIndex = 7
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(342, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(62, 20)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Bottom:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnCTop
        '
        Me.EnCTop.AcceptsReturn = True
        Me.EnCTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnCTop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnCTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnCTop.Location = New System.Drawing.Point(295, 26)
        Me.EnCTop.MaxLength = 0
        Me.EnCTop.Name = "EnCTop"
        Me.EnCTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnCTop.Size = New System.Drawing.Size(39, 22)
        Me.EnCTop.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(243, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(46, 17)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Top:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnCRight
        '
        Me.EnCRight.AcceptsReturn = True
        Me.EnCRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnCRight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnCRight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnCRight.Location = New System.Drawing.Point(180, 26)
        Me.EnCRight.MaxLength = 0
        Me.EnCRight.Name = "EnCRight"
        Me.EnCRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnCRight.Size = New System.Drawing.Size(39, 22)
        Me.EnCRight.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(130, 28)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(46, 17)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Right:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnCLeft
        '
        Me.EnCLeft.AcceptsReturn = True
        Me.EnCLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnCLeft.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnCLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCLeft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnCLeft.Location = New System.Drawing.Point(65, 26)
        Me.EnCLeft.MaxLength = 0
        Me.EnCLeft.Name = "EnCLeft"
        Me.EnCLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnCLeft.Size = New System.Drawing.Size(39, 22)
        Me.EnCLeft.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(13, 29)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(46, 17)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Left:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.EnBottom)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.EnTop)
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.EnRight)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.EnLeft)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.ForeColor = System.Drawing.Color.Black
        Me.GroupBox7.Location = New System.Drawing.Point(143, 15)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(464, 66)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Report Margins (in inches):"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(16, 16)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(442, 21)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "It is strongly recommended that you leave the margins at .25 inches each."
        '
        'EnBottom
        '
        Me.EnBottom.AcceptsReturn = True
        Me.EnBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnBottom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnBottom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnBottom.Location = New System.Drawing.Point(410, 38)
        Me.EnBottom.MaxLength = 0
        Me.EnBottom.Name = "EnBottom"
        Me.EnBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnBottom.Size = New System.Drawing.Size(39, 22)
        Me.EnBottom.TabIndex = 8
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(342, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(62, 20)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = "Bottom:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnTop
        '
        Me.EnTop.AcceptsReturn = True
        Me.EnTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnTop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnTop.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnTop.Location = New System.Drawing.Point(295, 38)
        Me.EnTop.MaxLength = 0
        Me.EnTop.Name = "EnTop"
        Me.EnTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnTop.Size = New System.Drawing.Size(39, 22)
        Me.EnTop.TabIndex = 6
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(243, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(46, 17)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Top:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnRight
        '
        Me.EnRight.AcceptsReturn = True
        Me.EnRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnRight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnRight.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnRight.Location = New System.Drawing.Point(180, 38)
        Me.EnRight.MaxLength = 0
        Me.EnRight.Name = "EnRight"
        Me.EnRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnRight.Size = New System.Drawing.Size(39, 22)
        Me.EnRight.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(130, 40)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(46, 17)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "Right:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnLeft
        '
        Me.EnLeft.AcceptsReturn = True
        Me.EnLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnLeft.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnLeft.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnLeft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnLeft.Location = New System.Drawing.Point(65, 38)
        Me.EnLeft.MaxLength = 0
        Me.EnLeft.Name = "EnLeft"
        Me.EnLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnLeft.Size = New System.Drawing.Size(39, 22)
        Me.EnLeft.TabIndex = 2
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(13, 41)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(46, 17)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Left:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TPDocumentation
        '
        Me.TPDocumentation.BackColor = System.Drawing.Color.Silver
        Me.TPDocumentation.Controls.Add(Me.EnHL7)
        Me.TPDocumentation.Controls.Add(Me.Label9)
        Me.TPDocumentation.Controls.Add(Me.CBHL7)
        Me.TPDocumentation.Controls.Add(Me.EnPDFDirectory)
        Me.TPDocumentation.Controls.Add(Me.CBSavePDF)
        Me.TPDocumentation.Controls.Add(Me.CBClipboard)
        Me.TPDocumentation.Location = New System.Drawing.Point(4, 23)
        Me.TPDocumentation.Name = "TPDocumentation"
        Me.TPDocumentation.Size = New System.Drawing.Size(750, 253)
        Me.TPDocumentation.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPDocumentation.TabForeColor = System.Drawing.Color.Black
        Me.TPDocumentation.TabIndex = 8
        Me.TPDocumentation.Text = "External Documentation"
        '
        'EnHL7
        '
        Me.EnHL7.AcceptsReturn = True
        Me.EnHL7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnHL7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnHL7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnHL7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnHL7.Location = New System.Drawing.Point(318, 125)
        Me.EnHL7.MaxLength = 0
        Me.EnHL7.Name = "EnHL7"
        Me.EnHL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnHL7.Size = New System.Drawing.Size(424, 22)
        Me.EnHL7.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(23, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(685, 63)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'CBHL7
        '
        Me.CBHL7.ForeColor = System.Drawing.Color.Black
        Me.CBHL7.Location = New System.Drawing.Point(39, 128)
        Me.CBHL7.Name = "CBHL7"
        Me.CBHL7.Size = New System.Drawing.Size(295, 18)
        Me.CBHL7.TabIndex = 4
        Me.CBHL7.Text = "Generate HL7 message to specified directory:"
        '
        'EnPDFDirectory
        '
        Me.EnPDFDirectory.AcceptsReturn = True
        Me.EnPDFDirectory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnPDFDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnPDFDirectory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnPDFDirectory.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnPDFDirectory.Location = New System.Drawing.Point(443, 101)
        Me.EnPDFDirectory.MaxLength = 0
        Me.EnPDFDirectory.Name = "EnPDFDirectory"
        Me.EnPDFDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnPDFDirectory.Size = New System.Drawing.Size(299, 22)
        Me.EnPDFDirectory.TabIndex = 3
        '
        'CBSavePDF
        '
        Me.CBSavePDF.ForeColor = System.Drawing.Color.Black
        Me.CBSavePDF.Location = New System.Drawing.Point(39, 104)
        Me.CBSavePDF.Name = "CBSavePDF"
        Me.CBSavePDF.Size = New System.Drawing.Size(398, 18)
        Me.CBSavePDF.TabIndex = 2
        Me.CBSavePDF.Text = "When printing save a PDF version of program to specified directory:"
        '
        'CBClipboard
        '
        Me.CBClipboard.ForeColor = System.Drawing.Color.Black
        Me.CBClipboard.Location = New System.Drawing.Point(39, 80)
        Me.CBClipboard.Name = "CBClipboard"
        Me.CBClipboard.Size = New System.Drawing.Size(254, 18)
        Me.CBClipboard.TabIndex = 1
        Me.CBClipboard.Text = "Always Print Information to the Clipboard"
        Me.ToolTip1.SetToolTip(Me.CBClipboard, "Makes a copy of the patient program to the windows clipboard")
        '
        'TPExercise
        '
        Me.TPExercise.BackColor = System.Drawing.Color.Silver
        Me.TPExercise.Controls.Add(Me.GroupBox3)
        Me.TPExercise.Location = New System.Drawing.Point(4, 23)
        Me.TPExercise.Name = "TPExercise"
        Me.TPExercise.Size = New System.Drawing.Size(750, 253)
        Me.TPExercise.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPExercise.TabForeColor = System.Drawing.Color.Black
        Me.TPExercise.TabIndex = 1
        Me.TPExercise.Text = "Exercise Pyramid Settings"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.EnRepetitions)
        Me.GroupBox3.Controls.Add(Me.EnSets)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(103, 48)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(544, 126)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Exercise Pyramid Defaults:"
        '
        'EnRepetitions
        '
        Me.EnRepetitions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRepetitions.Location = New System.Drawing.Point(390, 22)
        Me.EnRepetitions.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.EnRepetitions.Name = "EnRepetitions"
        Me.EnRepetitions.Size = New System.Drawing.Size(42, 20)
        Me.EnRepetitions.TabIndex = 3
        '
        'EnSets
        '
        Me.EnSets.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnSets.Location = New System.Drawing.Point(207, 22)
        Me.EnSets.Name = "EnSets"
        Me.EnSets.Size = New System.Drawing.Size(42, 20)
        Me.EnSets.TabIndex = 1
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(252, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(133, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Repetitions In Pyramid:"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(111, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(94, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Sets In Pyramid:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.EnWeightPercent)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.RBWDecrease)
        Me.GroupBox4.Controls.Add(Me.RBWConstant)
        Me.GroupBox4.Controls.Add(Me.RBWIncrease)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(270, 52)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(266, 64)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Weight:"
        '
        'EnWeightPercent
        '
        Me.EnWeightPercent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnWeightPercent.Location = New System.Drawing.Point(186, 38)
        Me.EnWeightPercent.Name = "EnWeightPercent"
        Me.EnWeightPercent.Size = New System.Drawing.Size(50, 20)
        Me.EnWeightPercent.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(32, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 18)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Percent Change in Weight:"
        '
        'RBWDecrease
        '
        Me.RBWDecrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBWDecrease.Location = New System.Drawing.Point(78, 20)
        Me.RBWDecrease.Name = "RBWDecrease"
        Me.RBWDecrease.Size = New System.Drawing.Size(82, 16)
        Me.RBWDecrease.TabIndex = 1
        Me.RBWDecrease.Text = "Decrease"
        '
        'RBWConstant
        '
        Me.RBWConstant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBWConstant.Location = New System.Drawing.Point(162, 20)
        Me.RBWConstant.Name = "RBWConstant"
        Me.RBWConstant.Size = New System.Drawing.Size(100, 16)
        Me.RBWConstant.TabIndex = 2
        Me.RBWConstant.Text = "Stay Constant"
        '
        'RBWIncrease
        '
        Me.RBWIncrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBWIncrease.Location = New System.Drawing.Point(6, 20)
        Me.RBWIncrease.Name = "RBWIncrease"
        Me.RBWIncrease.Size = New System.Drawing.Size(70, 16)
        Me.RBWIncrease.TabIndex = 0
        Me.RBWIncrease.Text = "Increase"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.EnRepPercent)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.RBRConstant)
        Me.GroupBox5.Controls.Add(Me.RBRDecrease)
        Me.GroupBox5.Controls.Add(Me.RBRIncrease)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 52)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(260, 64)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Repetitions:"
        '
        'EnRepPercent
        '
        Me.EnRepPercent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRepPercent.Location = New System.Drawing.Point(193, 37)
        Me.EnRepPercent.Name = "EnRepPercent"
        Me.EnRepPercent.Size = New System.Drawing.Size(50, 20)
        Me.EnRepPercent.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(17, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 18)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Percent Change in Repetitions:"
        '
        'RBRConstant
        '
        Me.RBRConstant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBRConstant.Location = New System.Drawing.Point(156, 20)
        Me.RBRConstant.Name = "RBRConstant"
        Me.RBRConstant.Size = New System.Drawing.Size(100, 16)
        Me.RBRConstant.TabIndex = 2
        Me.RBRConstant.Text = "Stay Constant"
        '
        'RBRDecrease
        '
        Me.RBRDecrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBRDecrease.Location = New System.Drawing.Point(78, 20)
        Me.RBRDecrease.Name = "RBRDecrease"
        Me.RBRDecrease.Size = New System.Drawing.Size(76, 16)
        Me.RBRDecrease.TabIndex = 1
        Me.RBRDecrease.Text = "Decrease"
        '
        'RBRIncrease
        '
        Me.RBRIncrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBRIncrease.Location = New System.Drawing.Point(5, 20)
        Me.RBRIncrease.Name = "RBRIncrease"
        Me.RBRIncrease.Size = New System.Drawing.Size(70, 16)
        Me.RBRIncrease.TabIndex = 0
        Me.RBRIncrease.Text = "Increase"
        '
        'TPFacility
        '
        Me.TPFacility.BackColor = System.Drawing.Color.Silver
        Me.TPFacility.Controls.Add(Me.EnFacilityInfo)
        Me.TPFacility.Controls.Add(Me.Label23)
        Me.TPFacility.Controls.Add(Me.EnFax)
        Me.TPFacility.Controls.Add(Me.Label20)
        Me.TPFacility.Controls.Add(Me.EnZip)
        Me.TPFacility.Controls.Add(Me.Label19)
        Me.TPFacility.Controls.Add(Me.EnState)
        Me.TPFacility.Controls.Add(Me.Label18)
        Me.TPFacility.Controls.Add(Me.EnWebsite)
        Me.TPFacility.Controls.Add(Me.Label17)
        Me.TPFacility.Controls.Add(Me.EnPhone)
        Me.TPFacility.Controls.Add(Me.Label16)
        Me.TPFacility.Controls.Add(Me.EnCity)
        Me.TPFacility.Controls.Add(Me.Label15)
        Me.TPFacility.Controls.Add(Me.EnAddress3)
        Me.TPFacility.Controls.Add(Me.Label14)
        Me.TPFacility.Controls.Add(Me.EnAddress2)
        Me.TPFacility.Controls.Add(Me.Label13)
        Me.TPFacility.Controls.Add(Me.EnAddress1)
        Me.TPFacility.Controls.Add(Me.Label5)
        Me.TPFacility.Controls.Add(Me.EnSlogan)
        Me.TPFacility.Controls.Add(Me.Label4)
        Me.TPFacility.Controls.Add(Me.EnFacility)
        Me.TPFacility.Controls.Add(Me.Label1)
        Me.TPFacility.Controls.Add(Me.PBLogos)
        Me.TPFacility.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPFacility.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TPFacility.Location = New System.Drawing.Point(4, 23)
        Me.TPFacility.Name = "TPFacility"
        Me.TPFacility.Size = New System.Drawing.Size(750, 253)
        Me.TPFacility.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPFacility.TabForeColor = System.Drawing.Color.Black
        Me.TPFacility.TabIndex = 3
        Me.TPFacility.Text = "Facility Info"
        '
        'EnFacilityInfo
        '
        Me.EnFacilityInfo.AcceptsReturn = True
        Me.EnFacilityInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnFacilityInfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnFacilityInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnFacilityInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnFacilityInfo.Location = New System.Drawing.Point(200, 6)
        Me.EnFacilityInfo.MaxLength = 60
        Me.EnFacilityInfo.Name = "EnFacilityInfo"
        Me.EnFacilityInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnFacilityInfo.Size = New System.Drawing.Size(464, 22)
        Me.EnFacilityInfo.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(10, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(184, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Facility Info. On Handouts:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnFax
        '
        Me.EnFax.AcceptsReturn = True
        Me.EnFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnFax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnFax.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnFax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnFax.Location = New System.Drawing.Point(400, 180)
        Me.EnFax.MaxLength = 0
        Me.EnFax.Name = "EnFax"
        Me.EnFax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnFax.Size = New System.Drawing.Size(152, 22)
        Me.EnFax.TabIndex = 21
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(358, 182)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(34, 17)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Fax:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnZip
        '
        Me.EnZip.AcceptsReturn = True
        Me.EnZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnZip.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnZip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnZip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnZip.Location = New System.Drawing.Point(564, 154)
        Me.EnZip.MaxLength = 0
        Me.EnZip.Name = "EnZip"
        Me.EnZip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnZip.Size = New System.Drawing.Size(100, 22)
        Me.EnZip.TabIndex = 17
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(472, 156)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(90, 17)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Postal Code:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnState
        '
        Me.EnState.AcceptsReturn = True
        Me.EnState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnState.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnState.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnState.Location = New System.Drawing.Point(406, 154)
        Me.EnState.MaxLength = 0
        Me.EnState.Name = "EnState"
        Me.EnState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnState.Size = New System.Drawing.Size(64, 22)
        Me.EnState.TabIndex = 15
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(356, 156)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(46, 17)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "State:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnWebsite
        '
        Me.EnWebsite.AcceptsReturn = True
        Me.EnWebsite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnWebsite.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnWebsite.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnWebsite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnWebsite.Location = New System.Drawing.Point(200, 204)
        Me.EnWebsite.MaxLength = 0
        Me.EnWebsite.Name = "EnWebsite"
        Me.EnWebsite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnWebsite.Size = New System.Drawing.Size(464, 22)
        Me.EnWebsite.TabIndex = 23
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(82, 206)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(112, 17)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Facility Website:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnPhone
        '
        Me.EnPhone.AcceptsReturn = True
        Me.EnPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnPhone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnPhone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnPhone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnPhone.Location = New System.Drawing.Point(200, 180)
        Me.EnPhone.MaxLength = 0
        Me.EnPhone.Name = "EnPhone"
        Me.EnPhone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnPhone.Size = New System.Drawing.Size(152, 22)
        Me.EnPhone.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(102, 182)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(92, 17)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Phone:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnCity
        '
        Me.EnCity.AcceptsReturn = True
        Me.EnCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnCity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnCity.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnCity.Location = New System.Drawing.Point(200, 154)
        Me.EnCity.MaxLength = 0
        Me.EnCity.Name = "EnCity"
        Me.EnCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnCity.Size = New System.Drawing.Size(152, 22)
        Me.EnCity.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(104, 156)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(92, 17)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "City:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnAddress3
        '
        Me.EnAddress3.AcceptsReturn = True
        Me.EnAddress3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnAddress3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnAddress3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnAddress3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnAddress3.Location = New System.Drawing.Point(200, 130)
        Me.EnAddress3.MaxLength = 0
        Me.EnAddress3.Name = "EnAddress3"
        Me.EnAddress3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnAddress3.Size = New System.Drawing.Size(464, 22)
        Me.EnAddress3.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(102, 132)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(92, 17)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Address 3:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnAddress2
        '
        Me.EnAddress2.AcceptsReturn = True
        Me.EnAddress2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnAddress2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnAddress2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnAddress2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnAddress2.Location = New System.Drawing.Point(200, 104)
        Me.EnAddress2.MaxLength = 0
        Me.EnAddress2.Name = "EnAddress2"
        Me.EnAddress2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnAddress2.Size = New System.Drawing.Size(464, 22)
        Me.EnAddress2.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(102, 106)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(92, 17)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Address 2:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnAddress1
        '
        Me.EnAddress1.AcceptsReturn = True
        Me.EnAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnAddress1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnAddress1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnAddress1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnAddress1.Location = New System.Drawing.Point(200, 80)
        Me.EnAddress1.MaxLength = 0
        Me.EnAddress1.Name = "EnAddress1"
        Me.EnAddress1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnAddress1.Size = New System.Drawing.Size(464, 22)
        Me.EnAddress1.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(102, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(92, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Address 1:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnSlogan
        '
        Me.EnSlogan.AcceptsReturn = True
        Me.EnSlogan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnSlogan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnSlogan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnSlogan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnSlogan.Location = New System.Drawing.Point(200, 54)
        Me.EnSlogan.MaxLength = 0
        Me.EnSlogan.Name = "EnSlogan"
        Me.EnSlogan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnSlogan.Size = New System.Drawing.Size(464, 22)
        Me.EnSlogan.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(90, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(104, 17)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Facility Slogan:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EnFacility
        '
        Me.EnFacility.AcceptsReturn = True
        Me.EnFacility.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnFacility.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnFacility.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnFacility.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnFacility.Location = New System.Drawing.Point(200, 30)
        Me.EnFacility.MaxLength = 0
        Me.EnFacility.Name = "EnFacility"
        Me.EnFacility.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnFacility.Size = New System.Drawing.Size(464, 22)
        Me.EnFacility.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(94, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Facility Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PBLogos
        '
        Me.PBLogos.AccessibleDescription = "Logos"
        Me.PBLogos.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBLogos.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBLogos.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBLogos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBLogos.Image = CType(resources.GetObject("PBLogos.Image"), System.Drawing.Image)
        Me.PBLogos.Location = New System.Drawing.Point(682, 8)
        Me.PBLogos.Name = "PBLogos"
        Me.PBLogos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBLogos.Size = New System.Drawing.Size(63, 39)
        Me.PBLogos.TabIndex = 24
        Me.PBLogos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBLogos, "Add/Edit Logos")
        Me.PBLogos.UseVisualStyleBackColor = False
        '
        'TPSecurity
        '
        Me.TPSecurity.BackColor = System.Drawing.Color.Silver
        Me.TPSecurity.Controls.Add(Me.EnTimeout)
        Me.TPSecurity.Controls.Add(Me.GUsers)
        Me.TPSecurity.Controls.Add(Me.Label24)
        Me.TPSecurity.Controls.Add(Me.CBTimeout)
        Me.TPSecurity.Controls.Add(Me.CBPassword)
        Me.TPSecurity.Location = New System.Drawing.Point(4, 23)
        Me.TPSecurity.Name = "TPSecurity"
        Me.TPSecurity.Size = New System.Drawing.Size(750, 253)
        Me.TPSecurity.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPSecurity.TabForeColor = System.Drawing.Color.Black
        Me.TPSecurity.TabIndex = 6
        Me.TPSecurity.Text = "Security"
        '
        'EnTimeout
        '
        Me.EnTimeout.Enabled = False
        Me.EnTimeout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnTimeout.Location = New System.Drawing.Point(531, 5)
        Me.EnTimeout.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.EnTimeout.Name = "EnTimeout"
        Me.EnTimeout.Size = New System.Drawing.Size(62, 22)
        Me.EnTimeout.TabIndex = 3
        '
        'GUsers
        '
        Me.GUsers.Controls.Add(Me.PBDeleteUser)
        Me.GUsers.Controls.Add(Me.PBEditUser)
        Me.GUsers.Controls.Add(Me.PBAddUser)
        Me.GUsers.Controls.Add(Me.LBUsers)
        Me.GUsers.Enabled = False
        Me.GUsers.ForeColor = System.Drawing.Color.Black
        Me.GUsers.Location = New System.Drawing.Point(11, 33)
        Me.GUsers.Name = "GUsers"
        Me.GUsers.Size = New System.Drawing.Size(309, 217)
        Me.GUsers.TabIndex = 1
        Me.GUsers.TabStop = False
        Me.GUsers.Text = "User Management:"
        '
        'PBDeleteUser
        '
        Me.PBDeleteUser.AccessibleDescription = "Delete"
        Me.PBDeleteUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDeleteUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDeleteUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDeleteUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDeleteUser.Image = CType(resources.GetObject("PBDeleteUser.Image"), System.Drawing.Image)
        Me.PBDeleteUser.Location = New System.Drawing.Point(176, 172)
        Me.PBDeleteUser.Name = "PBDeleteUser"
        Me.PBDeleteUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDeleteUser.Size = New System.Drawing.Size(63, 39)
        Me.PBDeleteUser.TabIndex = 3
        Me.PBDeleteUser.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBDeleteUser.UseVisualStyleBackColor = False
        '
        'PBEditUser
        '
        Me.PBEditUser.AccessibleDescription = "Edit"
        Me.PBEditUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBEditUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBEditUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBEditUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBEditUser.Image = CType(resources.GetObject("PBEditUser.Image"), System.Drawing.Image)
        Me.PBEditUser.Location = New System.Drawing.Point(108, 172)
        Me.PBEditUser.Name = "PBEditUser"
        Me.PBEditUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBEditUser.Size = New System.Drawing.Size(63, 39)
        Me.PBEditUser.TabIndex = 2
        Me.PBEditUser.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBEditUser.UseVisualStyleBackColor = False
        '
        'PBAddUser
        '
        Me.PBAddUser.AccessibleDescription = "Add"
        Me.PBAddUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBAddUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBAddUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBAddUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBAddUser.Image = CType(resources.GetObject("PBAddUser.Image"), System.Drawing.Image)
        Me.PBAddUser.Location = New System.Drawing.Point(40, 172)
        Me.PBAddUser.Name = "PBAddUser"
        Me.PBAddUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBAddUser.Size = New System.Drawing.Size(63, 39)
        Me.PBAddUser.TabIndex = 1
        Me.PBAddUser.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBAddUser.UseVisualStyleBackColor = False
        '
        'LBUsers
        '
        Me.LBUsers.FormattingEnabled = True
        Me.LBUsers.ItemHeight = 14
        Me.LBUsers.Location = New System.Drawing.Point(15, 22)
        Me.LBUsers.Name = "LBUsers"
        Me.LBUsers.Size = New System.Drawing.Size(264, 144)
        Me.LBUsers.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(599, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(66, 20)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "minutes."
        '
        'CBTimeout
        '
        Me.CBTimeout.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBTimeout.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBTimeout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTimeout.ForeColor = System.Drawing.Color.Black
        Me.CBTimeout.Location = New System.Drawing.Point(365, 7)
        Me.CBTimeout.Name = "CBTimeout"
        Me.CBTimeout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBTimeout.Size = New System.Drawing.Size(160, 22)
        Me.CBTimeout.TabIndex = 2
        Me.CBTimeout.Text = "Close program if idle"
        Me.ToolTip1.SetToolTip(Me.CBTimeout, "Require a passowrd before patient history information is accessed")
        Me.CBTimeout.UseVisualStyleBackColor = False
        '
        'CBPassword
        '
        Me.CBPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBPassword.ForeColor = System.Drawing.Color.Black
        Me.CBPassword.Location = New System.Drawing.Point(3, 5)
        Me.CBPassword.Name = "CBPassword"
        Me.CBPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPassword.Size = New System.Drawing.Size(256, 22)
        Me.CBPassword.TabIndex = 0
        Me.CBPassword.Text = "Client Password"
        Me.ToolTip1.SetToolTip(Me.CBPassword, "Require a passowrd before patient history information is accessed")
        Me.CBPassword.UseVisualStyleBackColor = False
        '
        'TPEmail
        '
        Me.TPEmail.BackColor = System.Drawing.Color.Silver
        Me.TPEmail.Controls.Add(Me.Label38)
        Me.TPEmail.Controls.Add(Me.GEmail)
        Me.TPEmail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TPEmail.Location = New System.Drawing.Point(4, 23)
        Me.TPEmail.Name = "TPEmail"
        Me.TPEmail.Size = New System.Drawing.Size(750, 253)
        Me.TPEmail.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPEmail.TabForeColor = System.Drawing.Color.Black
        Me.TPEmail.TabIndex = 4
        Me.TPEmail.Text = "Internet Settings"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(0, 5)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(754, 12)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "NOTE: If you can not get the Email option to work you can use the Export button t" & _
            "o save your program as a PDF file and manually attach it to emails."
        '
        'GEmail
        '
        Me.GEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GEmail.Controls.Add(Me.CBSend)
        Me.GEmail.Controls.Add(Me.EnCCAddress)
        Me.GEmail.Controls.Add(Me.LCC)
        Me.GEmail.Controls.Add(Me.GServer)
        Me.GEmail.Controls.Add(Me.Label8)
        Me.GEmail.Controls.Add(Me.RBServer)
        Me.GEmail.Controls.Add(Me.Label37)
        Me.GEmail.Controls.Add(Me.RBNoServer)
        Me.GEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GEmail.ForeColor = System.Drawing.Color.Black
        Me.GEmail.Location = New System.Drawing.Point(8, 20)
        Me.GEmail.Name = "GEmail"
        Me.GEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GEmail.Size = New System.Drawing.Size(726, 230)
        Me.GEmail.TabIndex = 5
        Me.GEmail.TabStop = False
        Me.GEmail.Text = "Email Settings:"
        '
        'CBSend
        '
        Me.CBSend.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBSend.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSend.ForeColor = System.Drawing.Color.Black
        Me.CBSend.Location = New System.Drawing.Point(457, 186)
        Me.CBSend.Name = "CBSend"
        Me.CBSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBSend.Size = New System.Drawing.Size(263, 36)
        Me.CBSend.TabIndex = 8
        Me.CBSend.Text = "Always send a copy of the Exercise Program to the person sending the email."
        Me.CBSend.UseVisualStyleBackColor = False
        '
        'EnCCAddress
        '
        Me.EnCCAddress.AcceptsReturn = True
        Me.EnCCAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnCCAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnCCAddress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnCCAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnCCAddress.Location = New System.Drawing.Point(457, 164)
        Me.EnCCAddress.MaxLength = 0
        Me.EnCCAddress.Name = "EnCCAddress"
        Me.EnCCAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnCCAddress.Size = New System.Drawing.Size(250, 20)
        Me.EnCCAddress.TabIndex = 7
        '
        'LCC
        '
        Me.LCC.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.LCC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LCC.ForeColor = System.Drawing.Color.Black
        Me.LCC.Location = New System.Drawing.Point(448, 130)
        Me.LCC.Name = "LCC"
        Me.LCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LCC.Size = New System.Drawing.Size(207, 31)
        Me.LCC.TabIndex = 6
        Me.LCC.Text = "Always CC the Exercise Program to this Address (Optional):"
        Me.LCC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GServer
        '
        Me.GServer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GServer.Controls.Add(Me.CBAuth)
        Me.GServer.Controls.Add(Me.EnPassword)
        Me.GServer.Controls.Add(Me.EnUser)
        Me.GServer.Controls.Add(Me.EnServer)
        Me.GServer.Controls.Add(Me.LPassword)
        Me.GServer.Controls.Add(Me.LUser)
        Me.GServer.Controls.Add(Me.LServer)
        Me.GServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GServer.ForeColor = System.Drawing.Color.Black
        Me.GServer.Location = New System.Drawing.Point(38, 130)
        Me.GServer.Name = "GServer"
        Me.GServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GServer.Size = New System.Drawing.Size(404, 94)
        Me.GServer.TabIndex = 5
        Me.GServer.TabStop = False
        Me.GServer.Text = "Mail Server Settings:"
        '
        'CBAuth
        '
        Me.CBAuth.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBAuth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBAuth.ForeColor = System.Drawing.Color.Black
        Me.CBAuth.Location = New System.Drawing.Point(114, 40)
        Me.CBAuth.Name = "CBAuth"
        Me.CBAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBAuth.Size = New System.Drawing.Size(214, 19)
        Me.CBAuth.TabIndex = 2
        Me.CBAuth.Text = "Server Requires Password"
        Me.CBAuth.UseVisualStyleBackColor = False
        '
        'EnPassword
        '
        Me.EnPassword.AcceptsReturn = True
        Me.EnPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnPassword.Enabled = False
        Me.EnPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnPassword.Location = New System.Drawing.Point(289, 63)
        Me.EnPassword.MaxLength = 0
        Me.EnPassword.Name = "EnPassword"
        Me.EnPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EnPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnPassword.Size = New System.Drawing.Size(112, 20)
        Me.EnPassword.TabIndex = 6
        '
        'EnUser
        '
        Me.EnUser.AcceptsReturn = True
        Me.EnUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnUser.Enabled = False
        Me.EnUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnUser.Location = New System.Drawing.Point(97, 63)
        Me.EnUser.MaxLength = 0
        Me.EnUser.Name = "EnUser"
        Me.EnUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnUser.Size = New System.Drawing.Size(112, 20)
        Me.EnUser.TabIndex = 4
        '
        'EnServer
        '
        Me.EnServer.AcceptsReturn = True
        Me.EnServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnServer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnServer.Location = New System.Drawing.Point(114, 14)
        Me.EnServer.MaxLength = 0
        Me.EnServer.Name = "EnServer"
        Me.EnServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnServer.Size = New System.Drawing.Size(280, 20)
        Me.EnServer.TabIndex = 1
        '
        'LPassword
        '
        Me.LPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.LPassword.Enabled = False
        Me.LPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPassword.ForeColor = System.Drawing.Color.Black
        Me.LPassword.Location = New System.Drawing.Point(211, 66)
        Me.LPassword.Name = "LPassword"
        Me.LPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LPassword.Size = New System.Drawing.Size(77, 14)
        Me.LPassword.TabIndex = 5
        Me.LPassword.Text = "Password:"
        Me.LPassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LUser
        '
        Me.LUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.LUser.Enabled = False
        Me.LUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LUser.ForeColor = System.Drawing.Color.Black
        Me.LUser.Location = New System.Drawing.Point(10, 65)
        Me.LUser.Name = "LUser"
        Me.LUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LUser.Size = New System.Drawing.Size(86, 14)
        Me.LUser.TabIndex = 3
        Me.LUser.Text = "User Name:"
        Me.LUser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LServer
        '
        Me.LServer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LServer.ForeColor = System.Drawing.Color.Black
        Me.LServer.Location = New System.Drawing.Point(10, 16)
        Me.LServer.Name = "LServer"
        Me.LServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LServer.Size = New System.Drawing.Size(98, 17)
        Me.LServer.TabIndex = 0
        Me.LServer.Text = "EMail Server:"
        Me.LServer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(35, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(685, 73)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = resources.GetString("Label8.Text")
        '
        'RBServer
        '
        Me.RBServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBServer.Location = New System.Drawing.Point(19, 43)
        Me.RBServer.Name = "RBServer"
        Me.RBServer.Size = New System.Drawing.Size(176, 18)
        Me.RBServer.TabIndex = 3
        Me.RBServer.Text = "Specify SMTP Server"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(35, 30)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(685, 16)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Please note that many email services will see your emails as SPAM and block them i" & _
            "f you choose this option."
        '
        'RBNoServer
        '
        Me.RBNoServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBNoServer.Location = New System.Drawing.Point(19, 16)
        Me.RBNoServer.Name = "RBNoServer"
        Me.RBNoServer.Size = New System.Drawing.Size(176, 16)
        Me.RBNoServer.TabIndex = 1
        Me.RBNoServer.Text = "Do Not Use a SMTP Server"
        '
        'TPMaster
        '
        Me.TPMaster.BackColor = System.Drawing.Color.Silver
        Me.TPMaster.Controls.Add(Me.PBVideo)
        Me.TPMaster.Controls.Add(Me.CBVideo)
        Me.TPMaster.Controls.Add(Me.PBLeftRight)
        Me.TPMaster.Controls.Add(Me.CBReview)
        Me.TPMaster.Controls.Add(Me.CBTranslate)
        Me.TPMaster.Controls.Add(Me.PBTimeStamp)
        Me.TPMaster.Controls.Add(Me.PBPicture)
        Me.TPMaster.Controls.Add(Me.EnHelpPath)
        Me.TPMaster.Controls.Add(Me.EnDBM)
        Me.TPMaster.Controls.Add(Me.EnPicPath)
        Me.TPMaster.Controls.Add(Me.CBMaster)
        Me.TPMaster.Controls.Add(Me.CBNoNames)
        Me.TPMaster.Controls.Add(Me.Label6)
        Me.TPMaster.Controls.Add(Me.Label3)
        Me.TPMaster.Controls.Add(Me.Label2)
        Me.TPMaster.Controls.Add(Me.EnOffice)
        Me.TPMaster.Controls.Add(Me.LOffice)
        Me.TPMaster.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TPMaster.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TPMaster.Location = New System.Drawing.Point(4, 23)
        Me.TPMaster.Name = "TPMaster"
        Me.TPMaster.Size = New System.Drawing.Size(750, 253)
        Me.TPMaster.TabBackColor = System.Drawing.SystemColors.Control
        Me.TPMaster.TabForeColor = System.Drawing.Color.Black
        Me.TPMaster.TabIndex = 5
        Me.TPMaster.Text = "Master"
        '
        'PBVideo
        '
        Me.PBVideo.BackColor = System.Drawing.SystemColors.Control
        Me.PBVideo.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBVideo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBVideo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBVideo.Location = New System.Drawing.Point(62, 126)
        Me.PBVideo.Name = "PBVideo"
        Me.PBVideo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBVideo.Size = New System.Drawing.Size(69, 33)
        Me.PBVideo.TabIndex = 16
        Me.PBVideo.Text = "Video"
        Me.PBVideo.UseVisualStyleBackColor = False
        '
        'CBVideo
        '
        Me.CBVideo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBVideo.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBVideo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBVideo.ForeColor = System.Drawing.Color.Black
        Me.CBVideo.Location = New System.Drawing.Point(10, 100)
        Me.CBVideo.Name = "CBVideo"
        Me.CBVideo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBVideo.Size = New System.Drawing.Size(138, 20)
        Me.CBVideo.TabIndex = 15
        Me.CBVideo.Text = "Video Search"
        Me.CBVideo.UseVisualStyleBackColor = False
        '
        'PBLeftRight
        '
        Me.PBLeftRight.BackColor = System.Drawing.SystemColors.Control
        Me.PBLeftRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBLeftRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBLeftRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBLeftRight.Location = New System.Drawing.Point(462, 210)
        Me.PBLeftRight.Name = "PBLeftRight"
        Me.PBLeftRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBLeftRight.Size = New System.Drawing.Size(69, 33)
        Me.PBLeftRight.TabIndex = 14
        Me.PBLeftRight.Text = "Pictures Left Right"
        Me.PBLeftRight.UseVisualStyleBackColor = False
        '
        'CBReview
        '
        Me.CBReview.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBReview.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBReview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBReview.ForeColor = System.Drawing.Color.Black
        Me.CBReview.Location = New System.Drawing.Point(10, 74)
        Me.CBReview.Name = "CBReview"
        Me.CBReview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBReview.Size = New System.Drawing.Size(138, 20)
        Me.CBReview.TabIndex = 3
        Me.CBReview.Text = "Review Exercises"
        Me.CBReview.UseVisualStyleBackColor = False
        '
        'CBTranslate
        '
        Me.CBTranslate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBTranslate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBTranslate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTranslate.ForeColor = System.Drawing.Color.Black
        Me.CBTranslate.Location = New System.Drawing.Point(10, 49)
        Me.CBTranslate.Name = "CBTranslate"
        Me.CBTranslate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBTranslate.Size = New System.Drawing.Size(97, 20)
        Me.CBTranslate.TabIndex = 2
        Me.CBTranslate.Text = "Translate"
        Me.CBTranslate.UseVisualStyleBackColor = False
        '
        'PBTimeStamp
        '
        Me.PBTimeStamp.BackColor = System.Drawing.SystemColors.Control
        Me.PBTimeStamp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBTimeStamp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBTimeStamp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBTimeStamp.Location = New System.Drawing.Point(381, 210)
        Me.PBTimeStamp.Name = "PBTimeStamp"
        Me.PBTimeStamp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBTimeStamp.Size = New System.Drawing.Size(69, 33)
        Me.PBTimeStamp.TabIndex = 13
        Me.PBTimeStamp.Text = "Stamp Exercises"
        Me.PBTimeStamp.UseVisualStyleBackColor = False
        '
        'PBPicture
        '
        Me.PBPicture.BackColor = System.Drawing.SystemColors.Control
        Me.PBPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPicture.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPicture.Location = New System.Drawing.Point(301, 210)
        Me.PBPicture.Name = "PBPicture"
        Me.PBPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPicture.Size = New System.Drawing.Size(69, 33)
        Me.PBPicture.TabIndex = 12
        Me.PBPicture.Text = "Rebuild Pictures"
        Me.PBPicture.UseVisualStyleBackColor = False
        '
        'EnHelpPath
        '
        Me.EnHelpPath.AcceptsReturn = True
        Me.EnHelpPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnHelpPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnHelpPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnHelpPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnHelpPath.Location = New System.Drawing.Point(268, 167)
        Me.EnHelpPath.MaxLength = 200
        Me.EnHelpPath.Name = "EnHelpPath"
        Me.EnHelpPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnHelpPath.Size = New System.Drawing.Size(329, 22)
        Me.EnHelpPath.TabIndex = 11
        '
        'EnDBM
        '
        Me.EnDBM.AcceptsReturn = True
        Me.EnDBM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnDBM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnDBM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnDBM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnDBM.Location = New System.Drawing.Point(268, 138)
        Me.EnDBM.MaxLength = 200
        Me.EnDBM.Name = "EnDBM"
        Me.EnDBM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnDBM.Size = New System.Drawing.Size(329, 22)
        Me.EnDBM.TabIndex = 9
        '
        'EnPicPath
        '
        Me.EnPicPath.AcceptsReturn = True
        Me.EnPicPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnPicPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnPicPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnPicPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnPicPath.Location = New System.Drawing.Point(268, 108)
        Me.EnPicPath.MaxLength = 200
        Me.EnPicPath.Name = "EnPicPath"
        Me.EnPicPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnPicPath.Size = New System.Drawing.Size(329, 22)
        Me.EnPicPath.TabIndex = 7
        '
        'CBMaster
        '
        Me.CBMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBMaster.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBMaster.ForeColor = System.Drawing.Color.Black
        Me.CBMaster.Location = New System.Drawing.Point(10, 6)
        Me.CBMaster.Name = "CBMaster"
        Me.CBMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBMaster.Size = New System.Drawing.Size(177, 20)
        Me.CBMaster.TabIndex = 0
        Me.CBMaster.Text = "Master Exercise Entry"
        Me.CBMaster.UseVisualStyleBackColor = False
        '
        'CBNoNames
        '
        Me.CBNoNames.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBNoNames.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBNoNames.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBNoNames.ForeColor = System.Drawing.Color.Black
        Me.CBNoNames.Location = New System.Drawing.Point(10, 28)
        Me.CBNoNames.Name = "CBNoNames"
        Me.CBNoNames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBNoNames.Size = New System.Drawing.Size(257, 20)
        Me.CBNoNames.TabIndex = 1
        Me.CBNoNames.Text = "Show Exercises without pictures"
        Me.CBNoNames.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(190, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(73, 19)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Help Path:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(154, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(109, 19)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Database Path:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(172, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(91, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Picture Path:"
        '
        'EnOffice
        '
        Me.EnOffice.AcceptsReturn = True
        Me.EnOffice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnOffice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnOffice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnOffice.Location = New System.Drawing.Point(548, 6)
        Me.EnOffice.MaxLength = 0
        Me.EnOffice.Name = "EnOffice"
        Me.EnOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnOffice.Size = New System.Drawing.Size(115, 22)
        Me.EnOffice.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.EnOffice, "The unique code identifying this office")
        '
        'LOffice
        '
        Me.LOffice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LOffice.Cursor = System.Windows.Forms.Cursors.Default
        Me.LOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LOffice.ForeColor = System.Drawing.Color.Black
        Me.LOffice.Location = New System.Drawing.Point(452, 8)
        Me.LOffice.Name = "LOffice"
        Me.LOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LOffice.Size = New System.Drawing.Size(92, 17)
        Me.LOffice.TabIndex = 4
        Me.LOffice.Text = "Office Code:"
        Me.LOffice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FmSet
        '
        Me.AcceptButton = Me.PBOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(758, 328)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOK)
        Me.Controls.Add(Me.TBMain)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(366, 199)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Program Settings"
        Me.TBMain.ResumeLayout(False)
        Me.TPGeneral.ResumeLayout(False)
        Me.TPGeneral.PerformLayout()
        CType(Me.EnBackupDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GSearch.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GNetwork.ResumeLayout(False)
        Me.TPReports.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GReports.ResumeLayout(False)
        Me.GOptions.ResumeLayout(False)
        Me.GPictures.ResumeLayout(False)
        CType(Me.EnGridStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPMargins.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TPDocumentation.ResumeLayout(False)
        Me.TPDocumentation.PerformLayout()
        Me.TPExercise.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.EnWeightPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.EnRepPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPFacility.ResumeLayout(False)
        Me.TPFacility.PerformLayout()
        Me.TPSecurity.ResumeLayout(False)
        CType(Me.EnTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GUsers.ResumeLayout(False)
        Me.TPEmail.ResumeLayout(False)
        Me.GEmail.ResumeLayout(False)
        Me.GEmail.PerformLayout()
        Me.GServer.ResumeLayout(False)
        Me.GServer.PerformLayout()
        Me.TPMaster.ResumeLayout(False)
        Me.TPMaster.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
