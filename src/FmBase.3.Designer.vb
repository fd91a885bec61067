Partial Class FmBase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmBase))
        Dim RasterMagnifyGlass1 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CBPrintBlank = New System.Windows.Forms.CheckBox
        Me.CBVisual = New System.Windows.Forms.CheckBox
        Me.CBPics = New System.Windows.Forms.CheckBox
        Me.CBCommon = New System.Windows.Forms.CheckBox
        Me.CBPicNames = New System.Windows.Forms.CheckBox
        Me.CBList = New System.Windows.Forms.CheckBox
        Me.CBAnatomical = New System.Windows.Forms.CheckBox
        Me.CBTabs = New System.Windows.Forms.CheckBox
        Me.PBDown = New System.Windows.Forms.Button
        Me.PBUp = New System.Windows.Forms.Button
        Me.PBDelete = New System.Windows.Forms.Button
        Me.PBEdit = New System.Windows.Forms.Button
        Me.PBPrint = New System.Windows.Forms.Button
        Me.PBClear = New System.Windows.Forms.Button
        Me.ABSearchList0 = New System.Windows.Forms.MenuItem
        Me.ABSearchList1 = New System.Windows.Forms.MenuItem
        Me.ABSearchList2 = New System.Windows.Forms.MenuItem
        Me._ABSearchName_0 = New System.Windows.Forms.MenuItem
        Me._ABSearchName_1 = New System.Windows.Forms.MenuItem
        Me.ABSearchScreen0 = New System.Windows.Forms.MenuItem
        Me.ABSearchScreen1 = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.ABFile = New System.Windows.Forms.MenuItem
        Me.ABUndo = New System.Windows.Forms.MenuItem
        Me.ABClear = New System.Windows.Forms.MenuItem
        Me.ABLoginSeperator = New System.Windows.Forms.MenuItem
        Me.ABLogout = New System.Windows.Forms.MenuItem
        Me.ABLogin = New System.Windows.Forms.MenuItem
        Me.ABHolder = New System.Windows.Forms.MenuItem
        Me.ABSetup = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.ABChooseFacility = New System.Windows.Forms.MenuItem
        Me.ABChooseFacilityLine = New System.Windows.Forms.MenuItem
        Me.ABBackup = New System.Windows.Forms.MenuItem
        Me.ABRestore = New System.Windows.Forms.MenuItem
        Me.ABHolder1 = New System.Windows.Forms.MenuItem
        Me.ABRegNewMod = New System.Windows.Forms.MenuItem
        Me.ABRegLine = New System.Windows.Forms.MenuItem
        Me.ABExit = New System.Windows.Forms.MenuItem
        Me.ABRegister = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.ABPrintNumbers = New System.Windows.Forms.MenuItem
        Me.ABPrintWorksheet = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.ABQuickPrint = New System.Windows.Forms.MenuItem
        Me.ABQuickWorkout = New System.Windows.Forms.MenuItem
        Me.ABQuickBlank = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.ABExerciseProTabs = New System.Windows.Forms.MenuItem
        Me.ABActiveCareTabs = New System.Windows.Forms.MenuItem
        Me.ABExpertTabs = New System.Windows.Forms.MenuItem
        Me.ABTherabandTabs = New System.Windows.Forms.MenuItem
        Me.ABTabsLine = New System.Windows.Forms.MenuItem
        Me.ABShowTabs = New System.Windows.Forms.MenuItem
        Me.ABMaintainCustomTabs = New System.Windows.Forms.MenuItem
        Me.ABSearch = New System.Windows.Forms.MenuItem
        Me.ABHolder2 = New System.Windows.Forms.MenuItem
        Me.ABHolder3 = New System.Windows.Forms.MenuItem
        Me.ABAdd = New System.Windows.Forms.MenuItem
        Me.ABNewProtocol = New System.Windows.Forms.MenuItem
        Me.ABAddExercise = New System.Windows.Forms.MenuItem
        Me.ABNewPatEd = New System.Windows.Forms.MenuItem
        Me.ABNewTab = New System.Windows.Forms.MenuItem
        Me.ABTranslate = New System.Windows.Forms.MenuItem
        Me.ABStatistics = New System.Windows.Forms.MenuItem
        Me.ABReview = New System.Windows.Forms.MenuItem
        Me.ABReviewTranslations = New System.Windows.Forms.MenuItem
        Me.ABPatient = New System.Windows.Forms.MenuItem
        Me.ABLastProgram = New System.Windows.Forms.MenuItem
        Me.ABSearchProgram = New System.Windows.Forms.MenuItem
        Me.ABReports = New System.Windows.Forms.MenuItem
        Me.ABExerPat = New System.Windows.Forms.MenuItem
        Me.ABProtocolSum = New System.Windows.Forms.MenuItem
        Me.ABExerSumm = New System.Windows.Forms.MenuItem
        Me.ABFrequencyReport = New System.Windows.Forms.MenuItem
        Me.ABMatrix = New System.Windows.Forms.MenuItem
        Me.ABClinic = New System.Windows.Forms.MenuItem
        Me.ABProfessional = New System.Windows.Forms.MenuItem
        Me.ABElteTo = New System.Windows.Forms.MenuItem
        Me.ABHolder4 = New System.Windows.Forms.MenuItem
        Me.ABFacility = New System.Windows.Forms.MenuItem
        Me.ABAdmin = New System.Windows.Forms.MenuItem
        Me.ABMaintPract = New System.Windows.Forms.MenuItem
        Me.ABLists = New System.Windows.Forms.MenuItem
        Me.ABMaintainTabs = New System.Windows.Forms.MenuItem
        Me.ABActivityLog = New System.Windows.Forms.MenuItem
        Me.ABPatientHistory = New System.Windows.Forms.MenuItem
        Me.ABRestoreExer = New System.Windows.Forms.MenuItem
        Me.ABRestoreProt = New System.Windows.Forms.MenuItem
        Me.ABExerciseDefaults = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.ABTutSearch = New System.Windows.Forms.MenuItem
        Me.ABTutAdd = New System.Windows.Forms.MenuItem
        Me.ABTutSet = New System.Windows.Forms.MenuItem
        Me.ABTutHistory = New System.Windows.Forms.MenuItem
        Me.ABHelp = New System.Windows.Forms.MenuItem
        Me.ABHelpContents = New System.Windows.Forms.MenuItem
        Me.ABHelpQuestions = New System.Windows.Forms.MenuItem
        Me.ABHolder5 = New System.Windows.Forms.MenuItem
        Me.ABTutorial = New System.Windows.Forms.MenuItem
        Me.ABVideo = New System.Windows.Forms.MenuItem
        Me.ABTutSearch2 = New System.Windows.Forms.MenuItem
        Me.ABTutAdd2 = New System.Windows.Forms.MenuItem
        Me.ABTutSet2 = New System.Windows.Forms.MenuItem
        Me.ABTutHistory2 = New System.Windows.Forms.MenuItem
        Me.ABHolder6 = New System.Windows.Forms.MenuItem
        Me.ABWeb = New System.Windows.Forms.MenuItem
        Me.ABTechSupport = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.ABCheckForUpdate = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.ABPrintManual = New System.Windows.Forms.MenuItem
        Me.ABHolder7 = New System.Windows.Forms.MenuItem
        Me.ABHelpAbout = New System.Windows.Forms.MenuItem
        Me.GPicHolder = New System.Windows.Forms.GroupBox
        Me.LBSelect = New System.Windows.Forms.ListBox
        Me.MMSelect = New System.Windows.Forms.ContextMenu
        Me.ABWarmup = New System.Windows.Forms.MenuItem
        Me.ABWorkout = New System.Windows.Forms.MenuItem
        Me.ABCoolDown = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.ABFavorites = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.ABViewEdit = New System.Windows.Forms.MenuItem
        Me.ABRemove = New System.Windows.Forms.MenuItem
        Me.ABMoveUp = New System.Windows.Forms.MenuItem
        Me.ABMoveDown = New System.Windows.Forms.MenuItem
        Me.LSelected = New System.Windows.Forms.Label
        Me.ImPic = New Leadtools.WinForms.RasterImageViewer
        Me.PLine = New System.Windows.Forms.Panel
        Me.LSearch = New System.Windows.Forms.Label
        Me.LSearchOptions = New System.Windows.Forms.Label
        Me.TBPage = New System.Windows.Forms.TabControl
        Me.TBarMain = New System.Windows.Forms.ToolBar
        Me.BBClear = New System.Windows.Forms.ToolBarButton
        Me.BBSettings = New System.Windows.Forms.ToolBarButton
        Me.BBExit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.BBNumberPrint = New System.Windows.Forms.ToolBarButton
        Me.BBPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.BBVertical = New System.Windows.Forms.ToolBarButton
        Me.BBHorizontal = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.BBList = New System.Windows.Forms.ToolBarButton
        Me.BBPicList = New System.Windows.Forms.ToolBarButton
        Me.BBPic = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.BBAnatomical = New System.Windows.Forms.ToolBarButton
        Me.BBCommon = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton
        Me.BBAddProtocol = New System.Windows.Forms.ToolBarButton
        Me.BBAddExercise = New System.Windows.Forms.ToolBarButton
        Me.BBAddTopic = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.BBLastProgram = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.BBClientReport = New System.Windows.Forms.ToolBarButton
        Me.BBProtocolReport = New System.Windows.Forms.ToolBarButton
        Me.BBExerciseReport = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.BBStaff = New System.Windows.Forms.ToolBarButton
        Me.BBLists = New System.Windows.Forms.ToolBarButton
        Me.BBArchive = New System.Windows.Forms.ToolBarButton
        Me.BBRestoreExercise = New System.Windows.Forms.ToolBarButton
        Me.BBRestoreProtocol = New System.Windows.Forms.ToolBarButton
        Me.BBDefaults = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.BBHelp = New System.Windows.Forms.ToolBarButton
        Me.BBWeb = New System.Windows.Forms.ToolBarButton
        Me.BBTechSupport = New System.Windows.Forms.ToolBarButton
        Me.ImIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.CmPerPage = New System.Windows.Forms.ComboBox
        Me.TBMain = New Selvotro.CTabControlCustom
        Me.TBMain2 = New Selvotro.CTabControlCustom
        Me.PLine.SuspendLayout()
        Me.SuspendLayout()
        '
        'CBPrintBlank
        '
        Me.CBPrintBlank.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBPrintBlank.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBPrintBlank.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBPrintBlank.ForeColor = System.Drawing.Color.Black
        Me.CBPrintBlank.Location = New System.Drawing.Point(488, 98)
        Me.CBPrintBlank.Name = "CBPrintBlank"
        Me.CBPrintBlank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPrintBlank.Size = New System.Drawing.Size(56, 30)
        Me.CBPrintBlank.TabIndex = 6
        Me.CBPrintBlank.Text = "Print Blanks"
        Me.ToolTip1.SetToolTip(Me.CBPrintBlank, "Prints blank values for exercise specific information so it may be filled in with" & _
                " a pen later")
        Me.CBPrintBlank.UseVisualStyleBackColor = False
        '
        'CBVisual
        '
        Me.CBVisual.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBVisual.BackColor = System.Drawing.Color.Transparent
        Me.CBVisual.Image = CType(resources.GetObject("CBVisual.Image"), System.Drawing.Image)
        Me.CBVisual.Location = New System.Drawing.Point(600, 2)
        Me.CBVisual.Name = "CBVisual"
        Me.CBVisual.Size = New System.Drawing.Size(24, 24)
        Me.CBVisual.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.CBVisual, "Display Print Layout")
        Me.CBVisual.UseVisualStyleBackColor = False
        Me.CBVisual.Visible = False
        '
        'CBPics
        '
        Me.CBPics.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBPics.BackColor = System.Drawing.Color.Silver
        Me.CBPics.Image = CType(resources.GetObject("CBPics.Image"), System.Drawing.Image)
        Me.CBPics.Location = New System.Drawing.Point(704, 2)
        Me.CBPics.Name = "CBPics"
        Me.CBPics.Size = New System.Drawing.Size(24, 24)
        Me.CBPics.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.CBPics, "Display Exercise Pictures without Names")
        Me.CBPics.UseVisualStyleBackColor = False
        '
        'CBCommon
        '
        Me.CBCommon.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBCommon.BackColor = System.Drawing.Color.Silver
        Me.CBCommon.Image = CType(resources.GetObject("CBCommon.Image"), System.Drawing.Image)
        Me.CBCommon.Location = New System.Drawing.Point(758, 2)
        Me.CBCommon.Name = "CBCommon"
        Me.CBCommon.Size = New System.Drawing.Size(24, 24)
        Me.CBCommon.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.CBCommon, "Display Common Names")
        Me.CBCommon.UseVisualStyleBackColor = False
        '
        'CBPicNames
        '
        Me.CBPicNames.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBPicNames.BackColor = System.Drawing.Color.Silver
        Me.CBPicNames.Image = CType(resources.GetObject("CBPicNames.Image"), System.Drawing.Image)
        Me.CBPicNames.Location = New System.Drawing.Point(680, 2)
        Me.CBPicNames.Name = "CBPicNames"
        Me.CBPicNames.Size = New System.Drawing.Size(24, 24)
        Me.CBPicNames.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.CBPicNames, "Display Exercise Pictures with Names")
        Me.CBPicNames.UseVisualStyleBackColor = False
        '
        'CBList
        '
        Me.CBList.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBList.BackColor = System.Drawing.Color.Silver
        Me.CBList.Image = CType(resources.GetObject("CBList.Image"), System.Drawing.Image)
        Me.CBList.Location = New System.Drawing.Point(656, 2)
        Me.CBList.Name = "CBList"
        Me.CBList.Size = New System.Drawing.Size(24, 24)
        Me.CBList.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.CBList, "Display Search List")
        Me.CBList.UseVisualStyleBackColor = False
        '
        'CBAnatomical
        '
        Me.CBAnatomical.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBAnatomical.BackColor = System.Drawing.Color.Silver
        Me.CBAnatomical.Image = CType(resources.GetObject("CBAnatomical.Image"), System.Drawing.Image)
        Me.CBAnatomical.Location = New System.Drawing.Point(734, 2)
        Me.CBAnatomical.Name = "CBAnatomical"
        Me.CBAnatomical.Size = New System.Drawing.Size(24, 24)
        Me.CBAnatomical.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.CBAnatomical, "Display Anatomical Names")
        Me.CBAnatomical.UseVisualStyleBackColor = False
        '
        'CBTabs
        '
        Me.CBTabs.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBTabs.BackColor = System.Drawing.Color.Transparent
        Me.CBTabs.Checked = True
        Me.CBTabs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBTabs.Image = CType(resources.GetObject("CBTabs.Image"), System.Drawing.Image)
        Me.CBTabs.Location = New System.Drawing.Point(624, 2)
        Me.CBTabs.Name = "CBTabs"
        Me.CBTabs.Size = New System.Drawing.Size(24, 24)
        Me.CBTabs.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.CBTabs, "Display Print List")
        Me.CBTabs.UseVisualStyleBackColor = False
        Me.CBTabs.Visible = False
        '
        'PBDown
        '
        Me.PBDown.AccessibleDescription = "Down"
        Me.PBDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDown.Image = CType(resources.GetObject("PBDown.Image"), System.Drawing.Image)
        Me.PBDown.Location = New System.Drawing.Point(424, 114)
        Me.PBDown.Name = "PBDown"
        Me.PBDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDown.Size = New System.Drawing.Size(24, 26)
        Me.PBDown.TabIndex = 4
        Me.PBDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBDown, "Change the order of the selected exercise, moving it down")
        Me.PBDown.UseVisualStyleBackColor = False
        '
        'PBUp
        '
        Me.PBUp.AccessibleDescription = "Up"
        Me.PBUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBUp.Image = CType(resources.GetObject("PBUp.Image"), System.Drawing.Image)
        Me.PBUp.Location = New System.Drawing.Point(424, 41)
        Me.PBUp.Name = "PBUp"
        Me.PBUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBUp.Size = New System.Drawing.Size(24, 26)
        Me.PBUp.TabIndex = 2
        Me.PBUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBUp, "Change the order of the selected  exercise, moving it up")
        Me.PBUp.UseVisualStyleBackColor = False
        '
        'PBDelete
        '
        Me.PBDelete.AccessibleDescription = "Remove"
        Me.PBDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
        Me.PBDelete.Location = New System.Drawing.Point(424, 71)
        Me.PBDelete.Name = "PBDelete"
        Me.PBDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDelete.Size = New System.Drawing.Size(63, 39)
        Me.PBDelete.TabIndex = 3
        Me.PBDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBDelete, "Remove the selected exercise ")
        Me.PBDelete.UseVisualStyleBackColor = False
        '
        'PBEdit
        '
        Me.PBEdit.AccessibleDescription = "Make Protocol"
        Me.PBEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBEdit.Image = CType(resources.GetObject("PBEdit.Image"), System.Drawing.Image)
        Me.PBEdit.Location = New System.Drawing.Point(488, 50)
        Me.PBEdit.Name = "PBEdit"
        Me.PBEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBEdit.Size = New System.Drawing.Size(63, 39)
        Me.PBEdit.TabIndex = 5
        Me.PBEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBEdit, "Use the Selected Exercises to make a Protocol")
        Me.PBEdit.UseVisualStyleBackColor = False
        '
        'PBPrint
        '
        Me.PBPrint.AccessibleDescription = "Print"
        Me.PBPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPrint.Image = CType(resources.GetObject("PBPrint.Image"), System.Drawing.Image)
        Me.PBPrint.Location = New System.Drawing.Point(560, 50)
        Me.PBPrint.Name = "PBPrint"
        Me.PBPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrint.Size = New System.Drawing.Size(63, 39)
        Me.PBPrint.TabIndex = 7
        Me.PBPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBPrint, "Print the Selected Exercises")
        Me.PBPrint.UseVisualStyleBackColor = False
        '
        'PBClear
        '
        Me.PBClear.AccessibleDescription = "Clear"
        Me.PBClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBClear.Image = CType(resources.GetObject("PBClear.Image"), System.Drawing.Image)
        Me.PBClear.Location = New System.Drawing.Point(560, 90)
        Me.PBClear.Name = "PBClear"
        Me.PBClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBClear.Size = New System.Drawing.Size(63, 39)
        Me.PBClear.TabIndex = 8
        Me.PBClear.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBClear, "Clear the Selected Exercises")
        Me.PBClear.UseVisualStyleBackColor = False
        '
        'ABSearchList0
        '
        Me.ABSearchList0.Checked = True
        Me.ABSearchList0.Index = 3
        Me.ABSearchList0.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearchList0.Text = "Display Exercise &List"
        '
        'ABSearchList1
        '
        Me.ABSearchList1.Index = 4
        Me.ABSearchList1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearchList1.Text = "Display Exercise &Pictures w/ Names"
        '
        'ABSearchList2
        '
        Me.ABSearchList2.Index = 5
        Me.ABSearchList2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearchList2.Text = "Display &Exercise Pictures w/o Names"
        '
        '_ABSearchName_0
        '
        Me._ABSearchName_0.Checked = True
        Me._ABSearchName_0.Index = 0
        Me._ABSearchName_0.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._ABSearchName_0.Text = "Display &Anatomical Names"
        '
        '_ABSearchName_1
        '
        Me._ABSearchName_1.Index = 1
        Me._ABSearchName_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._ABSearchName_1.Text = "Display &Common Names"
        '
        'ABSearchScreen0
        '
        Me.ABSearchScreen0.Checked = True
        Me.ABSearchScreen0.Index = 7
        Me.ABSearchScreen0.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearchScreen0.Text = "Display Print L&ist"
        '
        'ABSearchScreen1
        '
        Me.ABSearchScreen1.Index = 8
        Me.ABSearchScreen1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearchScreen1.Text = "Display Print La&yout"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABFile, Me.MenuItem1, Me.MenuItem5, Me.ABSearch, Me.ABAdd, Me.ABPatient, Me.ABReports, Me.ABMatrix, Me.ABAdmin, Me.MenuItem8, Me.ABHelp})
        '
        'ABFile
        '
        Me.ABFile.Index = 0
        Me.ABFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABUndo, Me.ABClear, Me.ABLoginSeperator, Me.ABLogout, Me.ABLogin, Me.ABHolder, Me.ABSetup, Me.MenuItem2, Me.ABChooseFacility, Me.ABChooseFacilityLine, Me.ABBackup, Me.ABRestore, Me.ABHolder1, Me.ABRegNewMod, Me.ABRegLine, Me.ABExit, Me.ABRegister})
        Me.ABFile.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABFile.Text = "&File"
        '
        'ABUndo
        '
        Me.ABUndo.Enabled = False
        Me.ABUndo.Index = 0
        Me.ABUndo.Text = "&Undo"
        '
        'ABClear
        '
        Me.ABClear.Index = 1
        Me.ABClear.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABClear.Text = "&Clear"
        '
        'ABLoginSeperator
        '
        Me.ABLoginSeperator.Index = 2
        Me.ABLoginSeperator.Text = "-"
        '
        'ABLogout
        '
        Me.ABLogout.Index = 3
        Me.ABLogout.Text = "&Logout"
        '
        'ABLogin
        '
        Me.ABLogin.Index = 4
        Me.ABLogin.Text = "Log&in"
        '
        'ABHolder
        '
        Me.ABHolder.Index = 5
        Me.ABHolder.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder.Text = "-"
        '
        'ABSetup
        '
        Me.ABSetup.Index = 6
        Me.ABSetup.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSetup.Text = "&Settings"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 7
        Me.MenuItem2.Text = "-"
        '
        'ABChooseFacility
        '
        Me.ABChooseFacility.Index = 8
        Me.ABChooseFacility.Text = "Choose &Facility"
        Me.ABChooseFacility.Visible = False
        '
        'ABChooseFacilityLine
        '
        Me.ABChooseFacilityLine.Index = 9
        Me.ABChooseFacilityLine.Text = "-"
        Me.ABChooseFacilityLine.Visible = False
        '
        'ABBackup
        '
        Me.ABBackup.Index = 10
        Me.ABBackup.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABBackup.Text = "&Backup"
        '
        'ABRestore
        '
        Me.ABRestore.Index = 11
        Me.ABRestore.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABRestore.Text = "&Restore"
        '
        'ABHolder1
        '
        Me.ABHolder1.Index = 12
        Me.ABHolder1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder1.Text = "-"
        '
        'ABRegNewMod
        '
        Me.ABRegNewMod.Index = 13
        Me.ABRegNewMod.Text = "Register New Module"
        Me.ABRegNewMod.Visible = False
        '
        'ABRegLine
        '
        Me.ABRegLine.Index = 14
        Me.ABRegLine.Text = "-"
        Me.ABRegLine.Visible = False
        '
        'ABExit
        '
        Me.ABExit.Index = 15
        Me.ABExit.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABExit.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.ABExit.Text = "E&xit"
        '
        'ABRegister
        '
        Me.ABRegister.Index = 16
        Me.ABRegister.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABRegister.Text = "R&EGISTER"
        Me.ABRegister.Visible = False
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABPrintNumbers, Me.ABPrintWorksheet, Me.MenuItem3, Me.ABQuickPrint, Me.ABQuickWorkout, Me.ABQuickBlank})
        Me.MenuItem1.Text = "&Quick Print"
        '
        'ABPrintNumbers
        '
        Me.ABPrintNumbers.Index = 0
        Me.ABPrintNumbers.Text = "&Rapid Program Generate with Numbers"
        '
        'ABPrintWorksheet
        '
        Me.ABPrintWorksheet.Index = 1
        Me.ABPrintWorksheet.Text = "&Print Worksheet"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'ABQuickPrint
        '
        Me.ABQuickPrint.Index = 3
        Me.ABQuickPrint.Text = "&Quick Print Selected Items on Main Screen"
        '
        'ABQuickWorkout
        '
        Me.ABQuickWorkout.Index = 4
        Me.ABQuickWorkout.Text = "Q&uick Print Workout Grid"
        '
        'ABQuickBlank
        '
        Me.ABQuickBlank.Index = 5
        Me.ABQuickBlank.Text = "Qu&ick Print Blank Workout Grid"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABExerciseProTabs, Me.ABActiveCareTabs, Me.ABExpertTabs, Me.ABTherabandTabs, Me.ABTabsLine, Me.ABShowTabs, Me.ABMaintainCustomTabs})
        Me.MenuItem5.Text = "Search &Tabs"
        '
        'ABExerciseProTabs
        '
        Me.ABExerciseProTabs.Index = 0
        Me.ABExerciseProTabs.Text = "Exercise &Pro Tabs (Rehab Oriented)"
        Me.ABExerciseProTabs.Visible = False
        '
        'ABActiveCareTabs
        '
        Me.ABActiveCareTabs.Index = 1
        Me.ABActiveCareTabs.Text = "&Active Care Tabs (Chiropractic Oriented)"
        Me.ABActiveCareTabs.Visible = False
        '
        'ABExpertTabs
        '
        Me.ABExpertTabs.Index = 2
        Me.ABExpertTabs.Text = "&Exercise Expert Tabs (Fitness Oriented)"
        Me.ABExpertTabs.Visible = False
        '
        'ABTherabandTabs
        '
        Me.ABTherabandTabs.Checked = True
        Me.ABTherabandTabs.Index = 3
        Me.ABTherabandTabs.Text = "&Thera-Band® Collection"
        Me.ABTherabandTabs.Visible = False
        '
        'ABTabsLine
        '
        Me.ABTabsLine.Index = 4
        Me.ABTabsLine.Text = "-"
        Me.ABTabsLine.Visible = False
        '
        'ABShowTabs
        '
        Me.ABShowTabs.Index = 5
        Me.ABShowTabs.Text = "&Show/Hide Tabs"
        '
        'ABMaintainCustomTabs
        '
        Me.ABMaintainCustomTabs.Index = 6
        Me.ABMaintainCustomTabs.Text = "&Maintain Custom Search Tabs"
        '
        'ABSearch
        '
        Me.ABSearch.Index = 3
        Me.ABSearch.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._ABSearchName_0, Me._ABSearchName_1, Me.ABHolder2, Me.ABSearchList0, Me.ABSearchList1, Me.ABSearchList2, Me.ABHolder3, Me.ABSearchScreen0, Me.ABSearchScreen1})
        Me.ABSearch.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearch.Text = "&Search Options"
        '
        'ABHolder2
        '
        Me.ABHolder2.Index = 2
        Me.ABHolder2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder2.Text = "-"
        '
        'ABHolder3
        '
        Me.ABHolder3.Index = 6
        Me.ABHolder3.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder3.Text = "-"
        '
        'ABAdd
        '
        Me.ABAdd.Index = 4
        Me.ABAdd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABNewProtocol, Me.ABAddExercise, Me.ABNewPatEd, Me.ABNewTab, Me.ABTranslate, Me.ABStatistics, Me.ABReview, Me.ABReviewTranslations})
        Me.ABAdd.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABAdd.Text = "&Add"
        '
        'ABNewProtocol
        '
        Me.ABNewProtocol.Index = 0
        Me.ABNewProtocol.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABNewProtocol.Text = "&New Protocol"
        '
        'ABAddExercise
        '
        Me.ABAddExercise.Index = 1
        Me.ABAddExercise.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABAddExercise.Text = "New &Exercise"
        '
        'ABNewPatEd
        '
        Me.ABNewPatEd.Index = 2
        Me.ABNewPatEd.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABNewPatEd.Text = "New Education &Topic"
        '
        'ABNewTab
        '
        Me.ABNewTab.Index = 3
        Me.ABNewTab.Text = "New Custom &Search Tab"
        '
        'ABTranslate
        '
        Me.ABTranslate.Index = 4
        Me.ABTranslate.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABTranslate.Text = "&Perform Translations"
        '
        'ABStatistics
        '
        Me.ABStatistics.Index = 5
        Me.ABStatistics.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABStatistics.Text = "Translation Statistics"
        '
        'ABReview
        '
        Me.ABReview.Index = 6
        Me.ABReview.Text = "Review Exercises"
        Me.ABReview.Visible = False
        '
        'ABReviewTranslations
        '
        Me.ABReviewTranslations.Index = 7
        Me.ABReviewTranslations.Text = "Review Translations"
        '
        'ABPatient
        '
        Me.ABPatient.Index = 5
        Me.ABPatient.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABLastProgram, Me.ABSearchProgram})
        Me.ABPatient.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABPatient.Text = "&Client"
        '
        'ABLastProgram
        '
        Me.ABLastProgram.Index = 0
        Me.ABLastProgram.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABLastProgram.Text = "&Last Program"
        '
        'ABSearchProgram
        '
        Me.ABSearchProgram.Index = 1
        Me.ABSearchProgram.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABSearchProgram.Text = "&Search for Program"
        '
        'ABReports
        '
        Me.ABReports.Index = 6
        Me.ABReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABExerPat, Me.ABProtocolSum, Me.ABExerSumm, Me.ABFrequencyReport})
        Me.ABReports.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABReports.Text = "&Reports"
        '
        'ABExerPat
        '
        Me.ABExerPat.Index = 0
        Me.ABExerPat.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABExerPat.Text = "&Client History Report"
        '
        'ABProtocolSum
        '
        Me.ABProtocolSum.Index = 1
        Me.ABProtocolSum.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABProtocolSum.Text = "&Protocol Summary"
        '
        'ABExerSumm
        '
        Me.ABExerSumm.Index = 2
        Me.ABExerSumm.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABExerSumm.Text = "Exe&rcise Summary"
        '
        'ABFrequencyReport
        '
        Me.ABFrequencyReport.Index = 3
        Me.ABFrequencyReport.Text = "&Exercise/Topic Frequency"
        '
        'ABMatrix
        '
        Me.ABMatrix.Index = 7
        Me.ABMatrix.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABClinic, Me.ABProfessional, Me.ABElteTo, Me.ABHolder4, Me.ABFacility})
        Me.ABMatrix.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABMatrix.Text = "Fi&lters"
        '
        'ABClinic
        '
        Me.ABClinic.Checked = True
        Me.ABClinic.Index = 0
        Me.ABClinic.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABClinic.Text = "Show &Clinic Exercises"
        '
        'ABProfessional
        '
        Me.ABProfessional.Checked = True
        Me.ABProfessional.Index = 1
        Me.ABProfessional.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABProfessional.Text = "Show &Professional Services Exercises"
        '
        'ABElteTo
        '
        Me.ABElteTo.Checked = True
        Me.ABElteTo.Index = 2
        Me.ABElteTo.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABElteTo.Text = "Show &ElteTo Exercises"
        '
        'ABHolder4
        '
        Me.ABHolder4.Index = 3
        Me.ABHolder4.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder4.Text = "-"
        '
        'ABFacility
        '
        Me.ABFacility.Index = 4
        Me.ABFacility.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABFacility.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.ABFacility.Text = "Search By &Facility Number"
        '
        'ABAdmin
        '
        Me.ABAdmin.Index = 8
        Me.ABAdmin.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABMaintPract, Me.ABLists, Me.ABMaintainTabs, Me.ABActivityLog, Me.ABPatientHistory, Me.ABRestoreExer, Me.ABRestoreProt, Me.ABExerciseDefaults})
        Me.ABAdmin.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABAdmin.Text = "Adm&in"
        '
        'ABMaintPract
        '
        Me.ABMaintPract.Index = 0
        Me.ABMaintPract.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABMaintPract.Text = "&Maintain Staff"
        '
        'ABLists
        '
        Me.ABLists.Index = 1
        Me.ABLists.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABLists.Text = "Maintain &Lists"
        '
        'ABMaintainTabs
        '
        Me.ABMaintainTabs.Index = 2
        Me.ABMaintainTabs.Text = "Maintain &Search Tabs"
        Me.ABMaintainTabs.Visible = False
        '
        'ABActivityLog
        '
        Me.ABActivityLog.Index = 3
        Me.ABActivityLog.Text = "Audi&t Log"
        '
        'ABPatientHistory
        '
        Me.ABPatientHistory.Index = 4
        Me.ABPatientHistory.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABPatientHistory.Text = "&Archive Client History"
        '
        'ABRestoreExer
        '
        Me.ABRestoreExer.Index = 5
        Me.ABRestoreExer.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABRestoreExer.Text = "Restore &Exercise"
        '
        'ABRestoreProt
        '
        Me.ABRestoreProt.Index = 6
        Me.ABRestoreProt.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABRestoreProt.Text = "Restore &Protocol"
        '
        'ABExerciseDefaults
        '
        Me.ABExerciseDefaults.Index = 7
        Me.ABExerciseDefaults.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABExerciseDefaults.Text = "Exercise &Defaults"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 9
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABTutSearch, Me.ABTutAdd, Me.ABTutSet, Me.ABTutHistory})
        Me.MenuItem8.Text = "&Video Tutorials"
        '
        'ABTutSearch
        '
        Me.ABTutSearch.Index = 0
        Me.ABTutSearch.Text = "&Search and Print"
        '
        'ABTutAdd
        '
        Me.ABTutAdd.Index = 1
        Me.ABTutAdd.Text = "&Adding Exercises and Editing Content"
        '
        'ABTutSet
        '
        Me.ABTutSet.Index = 2
        Me.ABTutSet.Text = "S&ettings and Administration"
        '
        'ABTutHistory
        '
        Me.ABTutHistory.Index = 3
        Me.ABTutHistory.Text = "&Client History and Protocols"
        '
        'ABHelp
        '
        Me.ABHelp.Index = 10
        Me.ABHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABHelpContents, Me.ABHelpQuestions, Me.ABHolder5, Me.ABTutorial, Me.ABVideo, Me.ABHolder6, Me.ABWeb, Me.ABTechSupport, Me.MenuItem6, Me.ABCheckForUpdate, Me.MenuItem4, Me.ABPrintManual, Me.ABHolder7, Me.ABHelpAbout})
        Me.ABHelp.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHelp.Text = "&Help"
        '
        'ABHelpContents
        '
        Me.ABHelpContents.Index = 0
        Me.ABHelpContents.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHelpContents.Text = "&Contents"
        '
        'ABHelpQuestions
        '
        Me.ABHelpQuestions.Index = 1
        Me.ABHelpQuestions.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHelpQuestions.Text = "&Frequently Asked Questions"
        '
        'ABHolder5
        '
        Me.ABHolder5.Index = 2
        Me.ABHolder5.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder5.Text = "-"
        '
        'ABTutorial
        '
        Me.ABTutorial.Index = 3
        Me.ABTutorial.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABTutorial.Text = "&View Getting Stated Tutorial"
        '
        'ABVideo
        '
        Me.ABVideo.Index = 4
        Me.ABVideo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABTutSearch2, Me.ABTutAdd2, Me.ABTutSet2, Me.ABTutHistory2})
        Me.ABVideo.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABVideo.Text = "Video &Tutorial"
        '
        'ABTutSearch2
        '
        Me.ABTutSearch2.Index = 0
        Me.ABTutSearch2.Text = "&Search and Print"
        '
        'ABTutAdd2
        '
        Me.ABTutAdd2.Index = 1
        Me.ABTutAdd2.Text = "&Adding Exercises and Editing Content"
        '
        'ABTutSet2
        '
        Me.ABTutSet2.Index = 2
        Me.ABTutSet2.Text = "S&ettings and Administration"
        '
        'ABTutHistory2
        '
        Me.ABTutHistory2.Index = 3
        Me.ABTutHistory2.Text = "&Client History and Protocols"
        '
        'ABHolder6
        '
        Me.ABHolder6.Index = 5
        Me.ABHolder6.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHolder6.Text = "-"
        '
        'ABWeb
        '
        Me.ABWeb.Index = 6
        Me.ABWeb.Text = "&ElteTo Systems Web Site"
        '
        'ABTechSupport
        '
        Me.ABTechSupport.Index = 7
        Me.ABTechSupport.Text = "ElteTo Technical Support on &Web"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "-"
        '
        'ABCheckForUpdate
        '
        Me.ABCheckForUpdate.Index = 9
        Me.ABCheckForUpdate.Text = "C&heck Online for Update"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 10
        Me.MenuItem4.Text = "-"
        '
        'ABPrintManual
        '
        Me.ABPrintManual.Index = 11
        Me.ABPrintManual.Text = "View/&Print Manual"
        '
        'ABHolder7
        '
        Me.ABHolder7.Index = 12
        Me.ABHolder7.Text = "-"
        '
        'ABHelpAbout
        '
        Me.ABHelpAbout.Index = 13
        Me.ABHelpAbout.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me.ABHelpAbout.Text = "&About"
        '
        'GPicHolder
        '
        Me.GPicHolder.Location = New System.Drawing.Point(656, 42)
        Me.GPicHolder.Name = "GPicHolder"
        Me.GPicHolder.Size = New System.Drawing.Size(106, 96)
        Me.GPicHolder.TabIndex = 157
        Me.GPicHolder.TabStop = False
        '
        'LBSelect
        '
        Me.LBSelect.AllowDrop = True
        Me.LBSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBSelect.ContextMenu = Me.MMSelect
        Me.LBSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBSelect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBSelect.ItemHeight = 16
        Me.LBSelect.Location = New System.Drawing.Point(8, 48)
        Me.LBSelect.Name = "LBSelect"
        Me.LBSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBSelect.Size = New System.Drawing.Size(407, 98)
        Me.LBSelect.TabIndex = 1
        '
        'MMSelect
        '
        Me.MMSelect.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABWarmup, Me.ABWorkout, Me.ABCoolDown, Me.MenuItem7, Me.ABFavorites, Me.MenuItem9, Me.ABViewEdit, Me.ABRemove, Me.ABMoveUp, Me.ABMoveDown})
        '
        'ABWarmup
        '
        Me.ABWarmup.Index = 0
        Me.ABWarmup.Text = "Warm Up"
        '
        'ABWorkout
        '
        Me.ABWorkout.Index = 1
        Me.ABWorkout.Text = "Workout"
        '
        'ABCoolDown
        '
        Me.ABCoolDown.Index = 2
        Me.ABCoolDown.Text = "Cool Down"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'ABFavorites
        '
        Me.ABFavorites.Index = 4
        Me.ABFavorites.Text = "Add to Favorites"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        '
        'ABViewEdit
        '
        Me.ABViewEdit.Index = 6
        Me.ABViewEdit.Text = "View/Edit"
        '
        'ABRemove
        '
        Me.ABRemove.Index = 7
        Me.ABRemove.Text = "Remove"
        '
        'ABMoveUp
        '
        Me.ABMoveUp.Index = 8
        Me.ABMoveUp.Text = "Move Up"
        '
        'ABMoveDown
        '
        Me.ABMoveDown.Index = 9
        Me.ABMoveDown.Text = "MoveDown"
        '
        'LSelected
        '
        Me.LSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LSelected.Location = New System.Drawing.Point(1, 33)
        Me.LSelected.Name = "LSelected"
        Me.LSelected.Size = New System.Drawing.Size(136, 14)
        Me.LSelected.TabIndex = 158
        Me.LSelected.Text = "Selected Exercises:"
        '
        'ImPic
        '
        Me.ImPic.AnimateFloater = True
        Me.ImPic.AnimateRegion = True
        Me.ImPic.AutoDisposeImages = True
        Me.ImPic.AutoResetScaleFactor = True
        Me.ImPic.AutoResetScrollPosition = True
        Me.ImPic.AutoScroll = True
        Me.ImPic.BindingData = CType(Nothing, Byte())
        Me.ImPic.BindingLoadBitsPerPixel = 24
        Me.ImPic.BindingRasterCodecs = Nothing
        Me.ImPic.BindingSaveBitsPerPixel = 24
        Me.ImPic.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.ImPic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ImPic.DoubleBuffer = True
        Me.ImPic.EnableScrollingInterface = False
        Me.ImPic.EnableTimer = False
        Me.ImPic.FloaterImage = Nothing
        Me.ImPic.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.ImPic.FloaterVisible = True
        Me.ImPic.FrameColor = System.Drawing.Color.Black
        Me.ImPic.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ImPic.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.ImPic.FramesIsPartOfImage = True
        Me.ImPic.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.ImPic.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.ImPic.Image = Nothing
        Me.ImPic.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.ZoomTo
        Me.ImPic.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.ImPic.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.ImPic.Location = New System.Drawing.Point(640, 48)
        RasterMagnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass1.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.BorderWidth = 1
        RasterMagnifyGlass1.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.CrosshairWidth = 1
        RasterMagnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass1.ScaleFactor = 2
        RasterMagnifyGlass1.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.Ellipse
        RasterMagnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me.ImPic.MagnifyGlass = RasterMagnifyGlass1
        Me.ImPic.Name = "ImPic"
        Me.ImPic.ScaleFactor = 1
        Me.ImPic.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ImPic.Size = New System.Drawing.Size(144, 88)
        Me.ImPic.SizeMode = Leadtools.RasterPaintSizeMode.FitAlways
        Me.ImPic.SmallScrollChangeRatio = 20
        Me.ImPic.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.ImPic.TabIndex = 169
        Me.ImPic.Text = "PictureBox1"
        Me.ImPic.UseDpi = False
        Me.ImPic.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.ImPic.Visible = False
        '
        'PLine
        '
        Me.PLine.BackColor = System.Drawing.Color.RoyalBlue
        Me.PLine.Controls.Add(Me.CBVisual)
        Me.PLine.Controls.Add(Me.LSearch)
        Me.PLine.Controls.Add(Me.LSearchOptions)
        Me.PLine.Controls.Add(Me.CBPics)
        Me.PLine.Controls.Add(Me.CBCommon)
        Me.PLine.Controls.Add(Me.CBPicNames)
        Me.PLine.Controls.Add(Me.CBList)
        Me.PLine.Controls.Add(Me.CBAnatomical)
        Me.PLine.Controls.Add(Me.CBTabs)
        Me.PLine.Location = New System.Drawing.Point(0, 144)
        Me.PLine.Name = "PLine"
        Me.PLine.Size = New System.Drawing.Size(788, 26)
        Me.PLine.TabIndex = 172
        '
        'LSearch
        '
        Me.LSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LSearch.Location = New System.Drawing.Point(2, 6)
        Me.LSearch.Name = "LSearch"
        Me.LSearch.Size = New System.Drawing.Size(148, 16)
        Me.LSearch.TabIndex = 160
        Me.LSearch.Text = "Search For Exercises:"
        '
        'LSearchOptions
        '
        Me.LSearchOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LSearchOptions.Location = New System.Drawing.Point(484, 6)
        Me.LSearchOptions.Name = "LSearchOptions"
        Me.LSearchOptions.Size = New System.Drawing.Size(108, 16)
        Me.LSearchOptions.TabIndex = 188
        Me.LSearchOptions.Text = "Search Options:"
        '
        'TBPage
        '
        Me.TBPage.Location = New System.Drawing.Point(468, 30)
        Me.TBPage.Name = "TBPage"
        Me.TBPage.SelectedIndex = 0
        Me.TBPage.Size = New System.Drawing.Size(320, 400)
        Me.TBPage.TabIndex = 173
        Me.TBPage.Visible = False
        '
        'TBarMain
        '
        Me.TBarMain.AutoSize = False
        Me.TBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.BBClear, Me.BBSettings, Me.BBExit, Me.ToolBarButton7, Me.BBNumberPrint, Me.BBPrint, Me.ToolBarButton3, Me.BBVertical, Me.BBHorizontal, Me.ToolBarButton8, Me.BBList, Me.BBPicList, Me.BBPic, Me.ToolBarButton13, Me.BBAnatomical, Me.BBCommon, Me.ToolBarButton16, Me.BBAddProtocol, Me.BBAddExercise, Me.BBAddTopic, Me.ToolBarButton11, Me.BBLastProgram, Me.ToolBarButton2, Me.BBClientReport, Me.BBProtocolReport, Me.BBExerciseReport, Me.ToolBarButton1, Me.BBStaff, Me.BBLists, Me.BBArchive, Me.BBRestoreExercise, Me.BBRestoreProtocol, Me.BBDefaults, Me.ToolBarButton4, Me.BBHelp, Me.BBWeb, Me.BBTechSupport})
        Me.TBarMain.ButtonSize = New System.Drawing.Size(18, 18)
        Me.TBarMain.DropDownArrows = True
        Me.TBarMain.ImageList = Me.ImIcons
        Me.TBarMain.Location = New System.Drawing.Point(0, 0)
        Me.TBarMain.Name = "TBarMain"
        Me.TBarMain.ShowToolTips = True
        Me.TBarMain.Size = New System.Drawing.Size(794, 34)
        Me.TBarMain.TabIndex = 0
        '
        'BBClear
        '
        Me.BBClear.ImageIndex = 6
        Me.BBClear.Name = "BBClear"
        Me.BBClear.ToolTipText = "Clear"
        '
        'BBSettings
        '
        Me.BBSettings.ImageIndex = 43
        Me.BBSettings.Name = "BBSettings"
        Me.BBSettings.ToolTipText = "Settings"
        '
        'BBExit
        '
        Me.BBExit.ImageIndex = 17
        Me.BBExit.Name = "BBExit"
        Me.BBExit.ToolTipText = "Exit"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBNumberPrint
        '
        Me.BBNumberPrint.ImageIndex = 30
        Me.BBNumberPrint.Name = "BBNumberPrint"
        Me.BBNumberPrint.ToolTipText = "Rapid Program Generate With Numbers"
        '
        'BBPrint
        '
        Me.BBPrint.ImageIndex = 38
        Me.BBPrint.Name = "BBPrint"
        Me.BBPrint.ToolTipText = "Quick Print"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBVertical
        '
        Me.BBVertical.ImageIndex = 53
        Me.BBVertical.Name = "BBVertical"
        Me.BBVertical.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBVertical.ToolTipText = "Display Print Layout"
        '
        'BBHorizontal
        '
        Me.BBHorizontal.ImageIndex = 21
        Me.BBHorizontal.Name = "BBHorizontal"
        Me.BBHorizontal.Pushed = True
        Me.BBHorizontal.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBHorizontal.ToolTipText = "Display Print List"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBList
        '
        Me.BBList.ImageIndex = 27
        Me.BBList.Name = "BBList"
        Me.BBList.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBList.ToolTipText = "Display Search List"
        '
        'BBPicList
        '
        Me.BBPicList.ImageIndex = 34
        Me.BBPicList.Name = "BBPicList"
        Me.BBPicList.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBPicList.ToolTipText = "Display Exercise Pictures with Names"
        '
        'BBPic
        '
        Me.BBPic.ImageIndex = 32
        Me.BBPic.Name = "BBPic"
        Me.BBPic.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBPic.ToolTipText = "Display Exercise Pictures without Names"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBAnatomical
        '
        Me.BBAnatomical.ImageIndex = 4
        Me.BBAnatomical.Name = "BBAnatomical"
        Me.BBAnatomical.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBAnatomical.ToolTipText = "Display Anatomical Names"
        '
        'BBCommon
        '
        Me.BBCommon.ImageIndex = 11
        Me.BBCommon.Name = "BBCommon"
        Me.BBCommon.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.BBCommon.ToolTipText = "Display Common Names"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Name = "ToolBarButton16"
        Me.ToolBarButton16.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBAddProtocol
        '
        Me.BBAddProtocol.ImageIndex = 3
        Me.BBAddProtocol.Name = "BBAddProtocol"
        Me.BBAddProtocol.ToolTipText = "Add Protocol"
        '
        'BBAddExercise
        '
        Me.BBAddExercise.ImageIndex = 2
        Me.BBAddExercise.Name = "BBAddExercise"
        Me.BBAddExercise.ToolTipText = "Add Exercise"
        '
        'BBAddTopic
        '
        Me.BBAddTopic.ImageIndex = 0
        Me.BBAddTopic.Name = "BBAddTopic"
        Me.BBAddTopic.ToolTipText = "Add Education Topic"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBLastProgram
        '
        Me.BBLastProgram.ImageIndex = 5
        Me.BBLastProgram.Name = "BBLastProgram"
        Me.BBLastProgram.ToolTipText = "Client Last Program"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBClientReport
        '
        Me.BBClientReport.ImageIndex = 9
        Me.BBClientReport.Name = "BBClientReport"
        Me.BBClientReport.ToolTipText = "Client History Report"
        '
        'BBProtocolReport
        '
        Me.BBProtocolReport.ImageIndex = 50
        Me.BBProtocolReport.Name = "BBProtocolReport"
        Me.BBProtocolReport.ToolTipText = "Protocol Report"
        '
        'BBExerciseReport
        '
        Me.BBExerciseReport.ImageIndex = 16
        Me.BBExerciseReport.Name = "BBExerciseReport"
        Me.BBExerciseReport.ToolTipText = "Exercise Summary Report"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBStaff
        '
        Me.BBStaff.ImageIndex = 28
        Me.BBStaff.Name = "BBStaff"
        Me.BBStaff.ToolTipText = "Maintain Staff"
        Me.BBStaff.Visible = False
        '
        'BBLists
        '
        Me.BBLists.ImageIndex = 16
        Me.BBLists.Name = "BBLists"
        Me.BBLists.ToolTipText = "Maintain Lists"
        Me.BBLists.Visible = False
        '
        'BBArchive
        '
        Me.BBArchive.ImageIndex = 5
        Me.BBArchive.Name = "BBArchive"
        Me.BBArchive.ToolTipText = "Archive Client History"
        Me.BBArchive.Visible = False
        '
        'BBRestoreExercise
        '
        Me.BBRestoreExercise.ImageIndex = 40
        Me.BBRestoreExercise.Name = "BBRestoreExercise"
        Me.BBRestoreExercise.ToolTipText = "Restore Exercises"
        Me.BBRestoreExercise.Visible = False
        '
        'BBRestoreProtocol
        '
        Me.BBRestoreProtocol.ImageIndex = 41
        Me.BBRestoreProtocol.Name = "BBRestoreProtocol"
        Me.BBRestoreProtocol.ToolTipText = "Restore Protocols"
        Me.BBRestoreProtocol.Visible = False
        '
        'BBDefaults
        '
        Me.BBDefaults.ImageIndex = 36
        Me.BBDefaults.Name = "BBDefaults"
        Me.BBDefaults.ToolTipText = "Exercise Defaults"
        Me.BBDefaults.Visible = False
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BBHelp
        '
        Me.BBHelp.ImageIndex = 19
        Me.BBHelp.Name = "BBHelp"
        Me.BBHelp.ToolTipText = "Help"
        '
        'BBWeb
        '
        Me.BBWeb.ImageIndex = 47
        Me.BBWeb.Name = "BBWeb"
        Me.BBWeb.ToolTipText = "ElteTo Systems, Inc. Web Site"
        '
        'BBTechSupport
        '
        Me.BBTechSupport.ImageIndex = 52
        Me.BBTechSupport.Name = "BBTechSupport"
        Me.BBTechSupport.ToolTipText = "Technical Support on the Internet"
        '
        'ImIcons
        '
        Me.ImIcons.ImageStream = CType(resources.GetObject("ImIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImIcons.Images.SetKeyName(0, "")
        Me.ImIcons.Images.SetKeyName(1, "")
        Me.ImIcons.Images.SetKeyName(2, "")
        Me.ImIcons.Images.SetKeyName(3, "")
        Me.ImIcons.Images.SetKeyName(4, "")
        Me.ImIcons.Images.SetKeyName(5, "")
        Me.ImIcons.Images.SetKeyName(6, "")
        Me.ImIcons.Images.SetKeyName(7, "")
        Me.ImIcons.Images.SetKeyName(8, "")
        Me.ImIcons.Images.SetKeyName(9, "")
        Me.ImIcons.Images.SetKeyName(10, "")
        Me.ImIcons.Images.SetKeyName(11, "")
        Me.ImIcons.Images.SetKeyName(12, "")
        Me.ImIcons.Images.SetKeyName(13, "")
        Me.ImIcons.Images.SetKeyName(14, "")
        Me.ImIcons.Images.SetKeyName(15, "")
        Me.ImIcons.Images.SetKeyName(16, "")
        Me.ImIcons.Images.SetKeyName(17, "")
        Me.ImIcons.Images.SetKeyName(18, "")
        Me.ImIcons.Images.SetKeyName(19, "")
        Me.ImIcons.Images.SetKeyName(20, "")
        Me.ImIcons.Images.SetKeyName(21, "")
        Me.ImIcons.Images.SetKeyName(22, "")
        Me.ImIcons.Images.SetKeyName(23, "")
        Me.ImIcons.Images.SetKeyName(24, "")
        Me.ImIcons.Images.SetKeyName(25, "")
        Me.ImIcons.Images.SetKeyName(26, "")
        Me.ImIcons.Images.SetKeyName(27, "")
        Me.ImIcons.Images.SetKeyName(28, "")
        Me.ImIcons.Images.SetKeyName(29, "")
        Me.ImIcons.Images.SetKeyName(30, "")
        Me.ImIcons.Images.SetKeyName(31, "")
        Me.ImIcons.Images.SetKeyName(32, "")
        Me.ImIcons.Images.SetKeyName(33, "")
        Me.ImIcons.Images.SetKeyName(34, "")
        Me.ImIcons.Images.SetKeyName(35, "")
        Me.ImIcons.Images.SetKeyName(36, "")
        Me.ImIcons.Images.SetKeyName(37, "")
        Me.ImIcons.Images.SetKeyName(38, "")
        Me.ImIcons.Images.SetKeyName(39, "")
        Me.ImIcons.Images.SetKeyName(40, "")
        Me.ImIcons.Images.SetKeyName(41, "")
        Me.ImIcons.Images.SetKeyName(42, "")
        Me.ImIcons.Images.SetKeyName(43, "")
        Me.ImIcons.Images.SetKeyName(44, "")
        Me.ImIcons.Images.SetKeyName(45, "")
        Me.ImIcons.Images.SetKeyName(46, "")
        Me.ImIcons.Images.SetKeyName(47, "")
        Me.ImIcons.Images.SetKeyName(48, "")
        Me.ImIcons.Images.SetKeyName(49, "")
        Me.ImIcons.Images.SetKeyName(50, "")
        Me.ImIcons.Images.SetKeyName(51, "")
        Me.ImIcons.Images.SetKeyName(52, "")
        Me.ImIcons.Images.SetKeyName(53, "")
        '
        'CmPerPage
        '
        Me.CmPerPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmPerPage.Items.AddRange(New Object() {"1 - page", "2 - page", "3 - page", "4 - page", "6 - page", "9 - page", "12-page"})
        Me.CmPerPage.Location = New System.Drawing.Point(472, 120)
        Me.CmPerPage.Name = "CmPerPage"
        Me.CmPerPage.Size = New System.Drawing.Size(68, 21)
        Me.CmPerPage.TabIndex = 176
        Me.CmPerPage.Visible = False
        '
        'TBMain
        '
        Me.TBMain.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TBMain.Location = New System.Drawing.Point(0, 171)
        Me.TBMain.Name = "TBMain"
        Me.TBMain.SelectedIndex = 0
        Me.TBMain.Size = New System.Drawing.Size(784, 361)
        Me.TBMain.TabIndex = 162
        '
        'TBMain2
        '
        Me.TBMain2.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TBMain2.Location = New System.Drawing.Point(0, 30)
        Me.TBMain2.Name = "TBMain2"
        Me.TBMain2.SelectedIndex = 0
        Me.TBMain2.Size = New System.Drawing.Size(475, 478)
        Me.TBMain2.TabIndex = 174
        Me.TBMain2.Visible = False
        '
        'FmBase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(794, 528)
        Me.Controls.Add(Me.LSelected)
        Me.Controls.Add(Me.CmPerPage)
        Me.Controls.Add(Me.TBarMain)
        Me.Controls.Add(Me.PLine)
        Me.Controls.Add(Me.TBMain)
        Me.Controls.Add(Me.GPicHolder)
        Me.Controls.Add(Me.PBDown)
        Me.Controls.Add(Me.PBUp)
        Me.Controls.Add(Me.PBDelete)
        Me.Controls.Add(Me.PBEdit)
        Me.Controls.Add(Me.PBPrint)
        Me.Controls.Add(Me.PBClear)
        Me.Controls.Add(Me.LBSelect)
        Me.Controls.Add(Me.CBPrintBlank)
        Me.Controls.Add(Me.ImPic)
        Me.Controls.Add(Me.TBMain2)
        Me.Controls.Add(Me.TBPage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(214, 212)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(795, 566)
        Me.Name = "FmBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exercise Pro"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.PLine.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
