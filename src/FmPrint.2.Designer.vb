Partial Friend Class FmPrint
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmPrint))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.EnChartComment = New System.Windows.Forms.TextBox()
		Me.EnComment = New System.Windows.Forms.TextBox()
		Me.CBTitles = New System.Windows.Forms.CheckBox()
		Me.CBBlanks = New System.Windows.Forms.CheckBox()
		Me.CBDates = New System.Windows.Forms.CheckBox()
		Me.CBPics = New System.Windows.Forms.CheckBox()
		Me.CBMaker = New System.Windows.Forms.CheckBox()
		Me.CBPrintDialog = New System.Windows.Forms.CheckBox()
		Me.CBStay = New System.Windows.Forms.CheckBox()
		Me.CBDoNotSave = New System.Windows.Forms.CheckBox()
		Me.CBNoSignature = New System.Windows.Forms.CheckBox()
		Me.PBPrint = New System.Windows.Forms.Button()
		Me.PBTime = New System.Windows.Forms.Button()
		Me.PBExport = New System.Windows.Forms.Button()
		Me.PBStock = New System.Windows.Forms.Button()
		Me.PBTargetHeartRate = New System.Windows.Forms.Button()
		Me.PBAquatic = New System.Windows.Forms.Button()
		Me.PBRemovePyramids = New System.Windows.Forms.Button()
		Me.PBPyramids = New System.Windows.Forms.Button()
		Me.PBView = New System.Windows.Forms.Button()
		Me.PBDelete = New System.Windows.Forms.Button()
		Me.PBSave = New System.Windows.Forms.Button()
		Me.PBPreview = New System.Windows.Forms.Button()
		Me.PBEmail = New System.Windows.Forms.Button()
		Me.CMLanguage = New System.Windows.Forms.ComboBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.LIssuedBy = New System.Windows.Forms.Label()
		Me.LLanguage = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.GOptions = New System.Windows.Forms.GroupBox()
		Me.EnGridDate = New System.Windows.Forms.DateTimePicker()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.CmTextOptions = New System.Windows.Forms.ComboBox()
		Me.CBCommon = New System.Windows.Forms.CheckBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.CmLogo = New System.Windows.Forms.ComboBox()
		Me.CBNumber = New System.Windows.Forms.CheckBox()
		Me.GPictures = New System.Windows.Forms.GroupBox()
		Me.PBCustom = New System.Windows.Forms.Button()
		Me.RBRight = New System.Windows.Forms.RadioButton()
		Me.RBLeft = New System.Windows.Forms.RadioButton()
		Me.EnGridDays = New System.Windows.Forms.NumericUpDown()
		Me.LGridDays = New System.Windows.Forms.Label()
		Me.LGridStartDate = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.PBDown = New System.Windows.Forms.Button()
		Me.PBUp = New System.Windows.Forms.Button()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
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
		Me.TX = New TXTextControl.TextControl()
		Me.PBCancel = New System.Windows.Forms.Button()
		Me.PBHelp = New System.Windows.Forms.Button()
		Me.CmPractitioner = New Selvotro.CComboBoxAutoComplete()
		Me.CmClient = New Selvotro.CComboBoxAutoComplete()
		Me.TBProgram = New Selvotro.CTabControlCustom()
		Me.TPWarmUp = New Selvotro.CTabControlCustom.custom_TabPage()
		Me.SGrid0 = New System.Windows.Forms.VScrollBar()
		Me.Grid0 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.TPWorkout = New Selvotro.CTabControlCustom.custom_TabPage()
		Me.SGrid1 = New System.Windows.Forms.VScrollBar()
		Me.Grid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.TPCoolDown = New Selvotro.CTabControlCustom.custom_TabPage()
		Me.SGrid2 = New System.Windows.Forms.VScrollBar()
		Me.Grid2 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.GOptions.SuspendLayout()
		Me.GPictures.SuspendLayout()
		CType(Me.EnGridDays, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox6.SuspendLayout()
		Me.GReports.SuspendLayout()
		Me.TBProgram.SuspendLayout()
		Me.TPWarmUp.SuspendLayout()
		CType(Me.Grid0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TPWorkout.SuspendLayout()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TPCoolDown.SuspendLayout()
		CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'EnChartComment
		'
		Me.EnChartComment.AcceptsReturn = True
		Me.EnChartComment.BackColor = System.Drawing.Color.Silver
		Me.EnChartComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.EnChartComment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.EnChartComment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnChartComment.ForeColor = System.Drawing.Color.Black
		Me.EnChartComment.Location = New System.Drawing.Point(4, 115)
		Me.EnChartComment.MaxLength = 0
		Me.EnChartComment.Multiline = True
		Me.EnChartComment.Name = "EnChartComment"
		Me.EnChartComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EnChartComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.EnChartComment.Size = New System.Drawing.Size(708, 39)
		Me.EnChartComment.TabIndex = 7
		Me.ToolTip1.SetToolTip(Me.EnChartComment, "Comment printed just on the chart copy")
		'
		'EnComment
		'
		Me.EnComment.AcceptsReturn = True
		Me.EnComment.BackColor = System.Drawing.Color.Silver
		Me.EnComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.EnComment.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.EnComment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnComment.ForeColor = System.Drawing.Color.Black
		Me.EnComment.Location = New System.Drawing.Point(4, 56)
		Me.EnComment.MaxLength = 0
		Me.EnComment.Multiline = True
		Me.EnComment.Name = "EnComment"
		Me.EnComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EnComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.EnComment.Size = New System.Drawing.Size(708, 42)
		Me.EnComment.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me.EnComment, "Comment printed on patient copy and chart copy")
		'
		'CBTitles
		'
		Me.CBTitles.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBTitles.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBTitles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBTitles.ForeColor = System.Drawing.Color.Black
		Me.CBTitles.Location = New System.Drawing.Point(386, 9)
		Me.CBTitles.Name = "CBTitles"
		Me.CBTitles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBTitles.Size = New System.Drawing.Size(150, 15)
		Me.CBTitles.TabIndex = 3
		Me.CBTitles.Text = "Print Anatomical Name"
		Me.ToolTip1.SetToolTip(Me.CBTitles, "Prints exercise titles with each exercise on the patient report")
		Me.CBTitles.UseVisualStyleBackColor = False
		'
		'CBBlanks
		'
		Me.CBBlanks.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBBlanks.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBBlanks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBBlanks.ForeColor = System.Drawing.Color.Black
		Me.CBBlanks.Location = New System.Drawing.Point(386, 24)
		Me.CBBlanks.Name = "CBBlanks"
		Me.CBBlanks.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBBlanks.Size = New System.Drawing.Size(92, 15)
		Me.CBBlanks.TabIndex = 4
		Me.CBBlanks.Text = "Print Blanks"
		Me.ToolTip1.SetToolTip(Me.CBBlanks, "Prints blank values for exercise specific information so it may be filled in with" & _
				" a pen later")
		Me.CBBlanks.UseVisualStyleBackColor = False
		'
		'CBDates
		'
		Me.CBDates.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBDates.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBDates.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBDates.ForeColor = System.Drawing.Color.Black
		Me.CBDates.Location = New System.Drawing.Point(386, 39)
		Me.CBDates.Name = "CBDates"
		Me.CBDates.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBDates.Size = New System.Drawing.Size(100, 15)
		Me.CBDates.TabIndex = 5
		Me.CBDates.Text = "Print w/o Date"
		Me.ToolTip1.SetToolTip(Me.CBDates, "Prints blank values for exercise specific information so it may be filled in with" & _
				" a pen later")
		Me.CBDates.UseVisualStyleBackColor = False
		'
		'CBPics
		'
		Me.CBPics.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBPics.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBPics.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBPics.ForeColor = System.Drawing.Color.Black
		Me.CBPics.Location = New System.Drawing.Point(530, 24)
		Me.CBPics.Name = "CBPics"
		Me.CBPics.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBPics.Size = New System.Drawing.Size(240, 18)
		Me.CBPics.TabIndex = 8
		Me.CBPics.Text = "Print Alt/Color Images when Available"
		Me.ToolTip1.SetToolTip(Me.CBPics, "Prints blank values for exercise specific information so it may be filled in with" & _
				" a pen later")
		Me.CBPics.UseVisualStyleBackColor = False
		'
		'CBMaker
		'
		Me.CBMaker.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBMaker.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBMaker.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBMaker.ForeColor = System.Drawing.Color.Black
		Me.CBMaker.Location = New System.Drawing.Point(6, 2)
		Me.CBMaker.Name = "CBMaker"
		Me.CBMaker.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBMaker.Size = New System.Drawing.Size(222, 34)
		Me.CBMaker.TabIndex = 517
		Me.CBMaker.Text = "Only show Clients and Issuers from Fitness/Nutrition Maker"
		Me.ToolTip1.SetToolTip(Me.CBMaker, "Prints exercise titles with each exercise on the patient report")
		Me.CBMaker.UseVisualStyleBackColor = False
		'
		'CBPrintDialog
		'
		Me.CBPrintDialog.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBPrintDialog.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBPrintDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBPrintDialog.ForeColor = System.Drawing.Color.Black
		Me.CBPrintDialog.Location = New System.Drawing.Point(343, 463)
		Me.CBPrintDialog.Name = "CBPrintDialog"
		Me.CBPrintDialog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBPrintDialog.Size = New System.Drawing.Size(127, 19)
		Me.CBPrintDialog.TabIndex = 13
		Me.CBPrintDialog.Text = "Show Print Dialog"
		Me.ToolTip1.SetToolTip(Me.CBPrintDialog, "Show the print dialog so copies and printer can be selected")
		Me.CBPrintDialog.UseVisualStyleBackColor = False
		'
		'CBStay
		'
		Me.CBStay.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBStay.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBStay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBStay.ForeColor = System.Drawing.Color.Black
		Me.CBStay.Location = New System.Drawing.Point(469, 463)
		Me.CBStay.Name = "CBStay"
		Me.CBStay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBStay.Size = New System.Drawing.Size(126, 19)
		Me.CBStay.TabIndex = 14
		Me.CBStay.Text = "Stay After Printing"
		Me.ToolTip1.SetToolTip(Me.CBStay, "Stay on screen after printing exercise program")
		Me.CBStay.UseVisualStyleBackColor = False
		'
		'CBDoNotSave
		'
		Me.CBDoNotSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBDoNotSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBDoNotSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBDoNotSave.ForeColor = System.Drawing.Color.Black
		Me.CBDoNotSave.Location = New System.Drawing.Point(595, 463)
		Me.CBDoNotSave.Name = "CBDoNotSave"
		Me.CBDoNotSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBDoNotSave.Size = New System.Drawing.Size(96, 19)
		Me.CBDoNotSave.TabIndex = 15
		Me.CBDoNotSave.Text = "Do Not Save"
		Me.ToolTip1.SetToolTip(Me.CBDoNotSave, "Does not save program to client history when printing")
		Me.CBDoNotSave.UseVisualStyleBackColor = False
		'
		'CBNoSignature
		'
		Me.CBNoSignature.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBNoSignature.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBNoSignature.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBNoSignature.ForeColor = System.Drawing.Color.Black
		Me.CBNoSignature.Location = New System.Drawing.Point(386, 52)
		Me.CBNoSignature.Name = "CBNoSignature"
		Me.CBNoSignature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBNoSignature.Size = New System.Drawing.Size(144, 20)
		Me.CBNoSignature.TabIndex = 6
		Me.CBNoSignature.Text = "Print w/o Signature"
		Me.ToolTip1.SetToolTip(Me.CBNoSignature, "Prints blank values for exercise specific information so it may be filled in with" & _
				" a pen later")
		Me.CBNoSignature.UseVisualStyleBackColor = False
		'
		'PBPrint
		'
		Me.PBPrint.AccessibleDescription = "Print"
		Me.PBPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBPrint.Image = CType(resources.GetObject("PBPrint.Image"), System.Drawing.Image)
		Me.PBPrint.Location = New System.Drawing.Point(343, 485)
		Me.PBPrint.Name = "PBPrint"
		Me.PBPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBPrint.Size = New System.Drawing.Size(63, 39)
		Me.PBPrint.TabIndex = 16
		Me.PBPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBPrint, "Print selected reports")
		Me.PBPrint.UseVisualStyleBackColor = False
		'
		'PBTime
		'
		Me.PBTime.AccessibleDescription = "Stock Comments"
		Me.PBTime.BackColor = System.Drawing.Color.Transparent
		Me.PBTime.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBTime.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBTime.Image = CType(resources.GetObject("PBTime.Image"), System.Drawing.Image)
		Me.PBTime.Location = New System.Drawing.Point(715, 114)
		Me.PBTime.Name = "PBTime"
		Me.PBTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBTime.Size = New System.Drawing.Size(66, 42)
		Me.PBTime.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.PBTime, "Add Stock comments")
		Me.PBTime.UseVisualStyleBackColor = False
		'
		'PBExport
		'
		Me.PBExport.AccessibleDescription = "Export"
		Me.PBExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBExport.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBExport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBExport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBExport.Image = CType(resources.GetObject("PBExport.Image"), System.Drawing.Image)
		Me.PBExport.Location = New System.Drawing.Point(532, 485)
		Me.PBExport.Name = "PBExport"
		Me.PBExport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBExport.Size = New System.Drawing.Size(63, 39)
		Me.PBExport.TabIndex = 19
		Me.PBExport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBExport, "Export selected reports")
		Me.PBExport.UseVisualStyleBackColor = False
		'
		'PBStock
		'
		Me.PBStock.AccessibleDescription = "Stock Comments"
		Me.PBStock.BackColor = System.Drawing.Color.Transparent
		Me.PBStock.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBStock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBStock.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBStock.Image = CType(resources.GetObject("PBStock.Image"), System.Drawing.Image)
		Me.PBStock.Location = New System.Drawing.Point(715, 72)
		Me.PBStock.Name = "PBStock"
		Me.PBStock.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBStock.Size = New System.Drawing.Size(66, 42)
		Me.PBStock.TabIndex = 4
		Me.ToolTip1.SetToolTip(Me.PBStock, "Add Stock comments")
		Me.PBStock.UseVisualStyleBackColor = False
		'
		'PBTargetHeartRate
		'
		Me.PBTargetHeartRate.AccessibleDescription = "Target Heart Rate"
		Me.PBTargetHeartRate.BackColor = System.Drawing.Color.Transparent
		Me.PBTargetHeartRate.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBTargetHeartRate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBTargetHeartRate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBTargetHeartRate.Image = CType(resources.GetObject("PBTargetHeartRate.Image"), System.Drawing.Image)
		Me.PBTargetHeartRate.Location = New System.Drawing.Point(715, 30)
		Me.PBTargetHeartRate.Name = "PBTargetHeartRate"
		Me.PBTargetHeartRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBTargetHeartRate.Size = New System.Drawing.Size(66, 42)
		Me.PBTargetHeartRate.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.PBTargetHeartRate, "Add target heart rate information to program")
		Me.PBTargetHeartRate.UseVisualStyleBackColor = False
		'
		'PBAquatic
		'
		Me.PBAquatic.AccessibleDescription = "Remove"
		Me.PBAquatic.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBAquatic.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBAquatic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBAquatic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBAquatic.Image = CType(resources.GetObject("PBAquatic.Image"), System.Drawing.Image)
		Me.PBAquatic.Location = New System.Drawing.Point(188, 17)
		Me.PBAquatic.Name = "PBAquatic"
		Me.PBAquatic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBAquatic.Size = New System.Drawing.Size(63, 39)
		Me.PBAquatic.TabIndex = 3
		Me.PBAquatic.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBAquatic, "Remove selected exercise")
		Me.PBAquatic.UseVisualStyleBackColor = False
		'
		'PBRemovePyramids
		'
		Me.PBRemovePyramids.AccessibleDescription = "Remove Pyramids"
		Me.PBRemovePyramids.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBRemovePyramids.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBRemovePyramids.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBRemovePyramids.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBRemovePyramids.Image = CType(resources.GetObject("PBRemovePyramids.Image"), System.Drawing.Image)
		Me.PBRemovePyramids.Location = New System.Drawing.Point(126, 17)
		Me.PBRemovePyramids.Name = "PBRemovePyramids"
		Me.PBRemovePyramids.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBRemovePyramids.Size = New System.Drawing.Size(63, 39)
		Me.PBRemovePyramids.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me.PBRemovePyramids, "Remove pyramids for selected exercise")
		Me.PBRemovePyramids.UseVisualStyleBackColor = False
		'
		'PBPyramids
		'
		Me.PBPyramids.AccessibleDescription = "Pyramids"
		Me.PBPyramids.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBPyramids.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBPyramids.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBPyramids.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBPyramids.Image = CType(resources.GetObject("PBPyramids.Image"), System.Drawing.Image)
		Me.PBPyramids.Location = New System.Drawing.Point(64, 17)
		Me.PBPyramids.Name = "PBPyramids"
		Me.PBPyramids.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBPyramids.Size = New System.Drawing.Size(63, 39)
		Me.PBPyramids.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.PBPyramids, "Set pyramids for selected exercise")
		Me.PBPyramids.UseVisualStyleBackColor = False
		'
		'PBView
		'
		Me.PBView.AccessibleDescription = "View Edit"
		Me.PBView.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBView.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBView.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBView.Image = CType(resources.GetObject("PBView.Image"), System.Drawing.Image)
		Me.PBView.Location = New System.Drawing.Point(2, 17)
		Me.PBView.Name = "PBView"
		Me.PBView.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBView.Size = New System.Drawing.Size(63, 39)
		Me.PBView.TabIndex = 0
		Me.PBView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBView, "View Exercise")
		Me.PBView.UseVisualStyleBackColor = False
		'
		'PBDelete
		'
		Me.PBDelete.AccessibleDescription = "Remove"
		Me.PBDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
		Me.PBDelete.Location = New System.Drawing.Point(250, 17)
		Me.PBDelete.Name = "PBDelete"
		Me.PBDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBDelete.Size = New System.Drawing.Size(63, 39)
		Me.PBDelete.TabIndex = 4
		Me.PBDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBDelete, "Remove selected exercise")
		Me.PBDelete.UseVisualStyleBackColor = False
		'
		'PBSave
		'
		Me.PBSave.AccessibleDescription = "Save"
		Me.PBSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBSave.Image = CType(resources.GetObject("PBSave.Image"), System.Drawing.Image)
		Me.PBSave.Location = New System.Drawing.Point(595, 486)
		Me.PBSave.Name = "PBSave"
		Me.PBSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBSave.Size = New System.Drawing.Size(63, 39)
		Me.PBSave.TabIndex = 20
		Me.PBSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBSave, "Save exercise program")
		Me.PBSave.UseVisualStyleBackColor = False
		'
		'PBPreview
		'
		Me.PBPreview.AccessibleDescription = "Print Preview"
		Me.PBPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBPreview.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBPreview.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBPreview.Image = CType(resources.GetObject("PBPreview.Image"), System.Drawing.Image)
		Me.PBPreview.Location = New System.Drawing.Point(406, 485)
		Me.PBPreview.Name = "PBPreview"
		Me.PBPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBPreview.Size = New System.Drawing.Size(63, 39)
		Me.PBPreview.TabIndex = 17
		Me.PBPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBPreview, "Preview selected reports")
		Me.PBPreview.UseVisualStyleBackColor = False
		'
		'PBEmail
		'
		Me.PBEmail.AccessibleDescription = "Email"
		Me.PBEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBEmail.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBEmail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBEmail.Image = CType(resources.GetObject("PBEmail.Image"), System.Drawing.Image)
		Me.PBEmail.Location = New System.Drawing.Point(469, 485)
		Me.PBEmail.Name = "PBEmail"
		Me.PBEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBEmail.Size = New System.Drawing.Size(63, 39)
		Me.PBEmail.TabIndex = 18
		Me.PBEmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.PBEmail, "Email selected reports")
		Me.PBEmail.UseVisualStyleBackColor = False
		'
		'CMLanguage
		'
		Me.CMLanguage.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CMLanguage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMLanguage.Location = New System.Drawing.Point(635, 5)
		Me.CMLanguage.Name = "CMLanguage"
		Me.CMLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMLanguage.Size = New System.Drawing.Size(141, 24)
		Me.CMLanguage.TabIndex = 17
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.Color.Black
		Me.Label8.Location = New System.Drawing.Point(4, 99)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(114, 17)
		Me.Label8.TabIndex = 43
		Me.Label8.Text = "Daily Notes:"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.Color.Black
		Me.Label6.Location = New System.Drawing.Point(6, 36)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(123, 17)
		Me.Label6.TabIndex = 39
		Me.Label6.Text = "Client Comment:"
		'
		'LIssuedBy
		'
		Me.LIssuedBy.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LIssuedBy.Cursor = System.Windows.Forms.Cursors.Default
		Me.LIssuedBy.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LIssuedBy.ForeColor = System.Drawing.Color.Black
		Me.LIssuedBy.Location = New System.Drawing.Point(254, 30)
		Me.LIssuedBy.Name = "LIssuedBy"
		Me.LIssuedBy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LIssuedBy.Size = New System.Drawing.Size(73, 22)
		Me.LIssuedBy.TabIndex = 35
		Me.LIssuedBy.Text = "Issued By:"
		Me.LIssuedBy.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LLanguage
		'
		Me.LLanguage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LLanguage.Cursor = System.Windows.Forms.Cursors.Default
		Me.LLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LLanguage.ForeColor = System.Drawing.Color.Black
		Me.LLanguage.Location = New System.Drawing.Point(558, 7)
		Me.LLanguage.Name = "LLanguage"
		Me.LLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LLanguage.Size = New System.Drawing.Size(75, 20)
		Me.LLanguage.TabIndex = 34
		Me.LLanguage.Text = "Language:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(239, 4)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(88, 22)
		Me.Label1.TabIndex = 159
		Me.Label1.Text = "Client Name:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GOptions
		'
		Me.GOptions.Controls.Add(Me.EnGridDate)
		Me.GOptions.Controls.Add(Me.CBNoSignature)
		Me.GOptions.Controls.Add(Me.Label5)
		Me.GOptions.Controls.Add(Me.CmTextOptions)
		Me.GOptions.Controls.Add(Me.CBCommon)
		Me.GOptions.Controls.Add(Me.Label2)
		Me.GOptions.Controls.Add(Me.CmLogo)
		Me.GOptions.Controls.Add(Me.CBPics)
		Me.GOptions.Controls.Add(Me.CBDates)
		Me.GOptions.Controls.Add(Me.CBBlanks)
		Me.GOptions.Controls.Add(Me.CBNumber)
		Me.GOptions.Controls.Add(Me.CBTitles)
		Me.GOptions.Controls.Add(Me.GPictures)
		Me.GOptions.Controls.Add(Me.EnGridDays)
		Me.GOptions.Controls.Add(Me.LGridDays)
		Me.GOptions.Controls.Add(Me.LGridStartDate)
		Me.GOptions.ForeColor = System.Drawing.Color.Black
		Me.GOptions.Location = New System.Drawing.Point(2, 232)
		Me.GOptions.Name = "GOptions"
		Me.GOptions.Size = New System.Drawing.Size(780, 76)
		Me.GOptions.TabIndex = 10
		Me.GOptions.TabStop = False
		Me.GOptions.Text = "Report Options:"
		'
		'EnGridDate
		'
		Me.EnGridDate.CalendarFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnGridDate.CalendarMonthBackground = System.Drawing.Color.White
		Me.EnGridDate.CalendarTitleForeColor = System.Drawing.Color.White
		Me.EnGridDate.CustomFormat = ""
		Me.EnGridDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.EnGridDate.Location = New System.Drawing.Point(585, 50)
		Me.EnGridDate.Name = "EnGridDate"
		Me.EnGridDate.ShowUpDown = True
		Me.EnGridDate.Size = New System.Drawing.Size(82, 20)
		Me.EnGridDate.TabIndex = 10
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.Color.Black
		Me.Label5.Location = New System.Drawing.Point(18, 51)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(184, 17)
		Me.Label5.TabIndex = 171
		Me.Label5.Text = "Exercise Program Text Options:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CmTextOptions
		'
		Me.CmTextOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmTextOptions.Items.AddRange(New Object() {"Print All Text and Pictures", "Print Picture Only", "Print Picture/Sets/Reps Only", "Print Picture/Instructions Only"})
		Me.CmTextOptions.Location = New System.Drawing.Point(202, 48)
		Me.CmTextOptions.Name = "CmTextOptions"
		Me.CmTextOptions.Size = New System.Drawing.Size(180, 22)
		Me.CmTextOptions.TabIndex = 2
		'
		'CBCommon
		'
		Me.CBCommon.ForeColor = System.Drawing.Color.Black
		Me.CBCommon.Location = New System.Drawing.Point(530, 9)
		Me.CBCommon.Name = "CBCommon"
		Me.CBCommon.Size = New System.Drawing.Size(136, 17)
		Me.CBCommon.TabIndex = 7
		Me.CBCommon.Text = "Print Common Name"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(164, 22)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(38, 17)
		Me.Label2.TabIndex = 165
		Me.Label2.Text = "Logo:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'CmLogo
		'
		Me.CmLogo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CmLogo.Location = New System.Drawing.Point(202, 20)
		Me.CmLogo.Name = "CmLogo"
		Me.CmLogo.Size = New System.Drawing.Size(180, 22)
		Me.CmLogo.TabIndex = 1
		'
		'CBNumber
		'
		Me.CBNumber.ForeColor = System.Drawing.Color.Black
		Me.CBNumber.Location = New System.Drawing.Point(666, 9)
		Me.CBNumber.Name = "CBNumber"
		Me.CBNumber.Size = New System.Drawing.Size(110, 17)
		Me.CBNumber.TabIndex = 9
		Me.CBNumber.Text = "Print Exercise #"
		'
		'GPictures
		'
		Me.GPictures.Controls.Add(Me.PBCustom)
		Me.GPictures.Controls.Add(Me.RBRight)
		Me.GPictures.Controls.Add(Me.RBLeft)
		Me.GPictures.Location = New System.Drawing.Point(5, 15)
		Me.GPictures.Name = "GPictures"
		Me.GPictures.Size = New System.Drawing.Size(156, 31)
		Me.GPictures.TabIndex = 0
		Me.GPictures.TabStop = False
		Me.GPictures.Text = "Pictures:"
		'
		'PBCustom
		'
		Me.PBCustom.Image = CType(resources.GetObject("PBCustom.Image"), System.Drawing.Image)
		Me.PBCustom.Location = New System.Drawing.Point(98, 8)
		Me.PBCustom.Name = "PBCustom"
		Me.PBCustom.Size = New System.Drawing.Size(54, 20)
		Me.PBCustom.TabIndex = 2
		'
		'RBRight
		'
		Me.RBRight.ForeColor = System.Drawing.Color.Black
		Me.RBRight.Location = New System.Drawing.Point(47, 12)
		Me.RBRight.Name = "RBRight"
		Me.RBRight.Size = New System.Drawing.Size(52, 16)
		Me.RBRight.TabIndex = 1
		Me.RBRight.Text = "Right"
		'
		'RBLeft
		'
		Me.RBLeft.Checked = True
		Me.RBLeft.ForeColor = System.Drawing.Color.Black
		Me.RBLeft.Location = New System.Drawing.Point(4, 12)
		Me.RBLeft.Name = "RBLeft"
		Me.RBLeft.Size = New System.Drawing.Size(43, 16)
		Me.RBLeft.TabIndex = 0
		Me.RBLeft.TabStop = True
		Me.RBLeft.Text = "Left"
		'
		'EnGridDays
		'
		Me.EnGridDays.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnGridDays.Location = New System.Drawing.Point(737, 51)
		Me.EnGridDays.Maximum = New Decimal(New Integer() {43, 0, 0, 0})
		Me.EnGridDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.EnGridDays.Name = "EnGridDays"
		Me.EnGridDays.Size = New System.Drawing.Size(37, 20)
		Me.EnGridDays.TabIndex = 10
		Me.EnGridDays.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'LGridDays
		'
		Me.LGridDays.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LGridDays.Cursor = System.Windows.Forms.Cursors.Default
		Me.LGridDays.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LGridDays.ForeColor = System.Drawing.Color.Black
		Me.LGridDays.Location = New System.Drawing.Point(671, 52)
		Me.LGridDays.Name = "LGridDays"
		Me.LGridDays.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LGridDays.Size = New System.Drawing.Size(62, 17)
		Me.LGridDays.TabIndex = 159
		Me.LGridDays.Text = "Grid Days:"
		Me.LGridDays.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LGridStartDate
		'
		Me.LGridStartDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LGridStartDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.LGridStartDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LGridStartDate.ForeColor = System.Drawing.Color.Black
		Me.LGridStartDate.Location = New System.Drawing.Point(517, 54)
		Me.LGridStartDate.Name = "LGridStartDate"
		Me.LGridStartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LGridStartDate.Size = New System.Drawing.Size(72, 14)
		Me.LGridStartDate.TabIndex = 157
		Me.LGridStartDate.Text = "Grid Start:"
		Me.LGridStartDate.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.PBAquatic)
		Me.GroupBox1.Controls.Add(Me.PBRemovePyramids)
		Me.GroupBox1.Controls.Add(Me.PBPyramids)
		Me.GroupBox1.Controls.Add(Me.PBDown)
		Me.GroupBox1.Controls.Add(Me.PBUp)
		Me.GroupBox1.Controls.Add(Me.PBView)
		Me.GroupBox1.Controls.Add(Me.PBDelete)
		Me.GroupBox1.ForeColor = System.Drawing.Color.Black
		Me.GroupBox1.Location = New System.Drawing.Point(1, 463)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(341, 62)
		Me.GroupBox1.TabIndex = 12
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Exercise Options:"
		'
		'PBDown
		'
		Me.PBDown.AccessibleDescription = "Down"
		Me.PBDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBDown.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBDown.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBDown.Image = CType(resources.GetObject("PBDown.Image"), System.Drawing.Image)
		Me.PBDown.Location = New System.Drawing.Point(311, 34)
		Me.PBDown.Name = "PBDown"
		Me.PBDown.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBDown.Size = New System.Drawing.Size(26, 26)
		Me.PBDown.TabIndex = 6
		Me.PBDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.PBUp.Location = New System.Drawing.Point(311, 9)
		Me.PBUp.Name = "PBUp"
		Me.PBUp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBUp.Size = New System.Drawing.Size(26, 26)
		Me.PBUp.TabIndex = 5
		Me.PBUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBUp.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.Red
		Me.Label3.Location = New System.Drawing.Point(546, 4)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(12, 12)
		Me.Label3.TabIndex = 513
		Me.Label3.Text = "*"
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.Red
		Me.Label4.Location = New System.Drawing.Point(546, 30)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(12, 12)
		Me.Label4.TabIndex = 514
		Me.Label4.Text = "*"
		'
		'Label11
		'
		Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.Color.Black
		Me.Label11.Location = New System.Drawing.Point(704, 466)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(74, 16)
		Me.Label11.TabIndex = 516
		Me.Label11.Text = "= Required"
		'
		'Label10
		'
		Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.Color.Red
		Me.Label10.Location = New System.Drawing.Point(692, 468)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(12, 12)
		Me.Label10.TabIndex = 515
		Me.Label10.Text = "*"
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
		Me.GroupBox6.Location = New System.Drawing.Point(17, 154)
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.Size = New System.Drawing.Size(462, 80)
		Me.GroupBox6.TabIndex = 8
		Me.GroupBox6.TabStop = False
		Me.GroupBox6.Text = "Exercise Program Reports:"
		'
		'RBExercise4
		'
		Me.RBExercise4.ForeColor = System.Drawing.Color.Black
		Me.RBExercise4.Location = New System.Drawing.Point(3, 62)
		Me.RBExercise4.Name = "RBExercise4"
		Me.RBExercise4.Size = New System.Drawing.Size(163, 16)
		Me.RBExercise4.TabIndex = 3
		Me.RBExercise4.Text = "4 per page w/ instructions"
		'
		'RBExercise9
		'
		Me.RBExercise9.ForeColor = System.Drawing.Color.Black
		Me.RBExercise9.Location = New System.Drawing.Point(166, 30)
		Me.RBExercise9.Name = "RBExercise9"
		Me.RBExercise9.Size = New System.Drawing.Size(176, 16)
		Me.RBExercise9.TabIndex = 5
		Me.RBExercise9.Text = "9 per page w/o instructions"
		'
		'RBExercise24
		'
		Me.RBExercise24.ForeColor = System.Drawing.Color.Black
		Me.RBExercise24.Location = New System.Drawing.Point(166, 62)
		Me.RBExercise24.Name = "RBExercise24"
		Me.RBExercise24.Size = New System.Drawing.Size(176, 16)
		Me.RBExercise24.TabIndex = 7
		Me.RBExercise24.Text = "24 per page w/o instructions"
		'
		'RBNone
		'
		Me.RBNone.ForeColor = System.Drawing.Color.Black
		Me.RBNone.Location = New System.Drawing.Point(342, 30)
		Me.RBNone.Name = "RBNone"
		Me.RBNone.Size = New System.Drawing.Size(52, 16)
		Me.RBNone.TabIndex = 9
		Me.RBNone.Text = "None"
		'
		'RBAerobics
		'
		Me.RBAerobics.ForeColor = System.Drawing.Color.Black
		Me.RBAerobics.Location = New System.Drawing.Point(342, 14)
		Me.RBAerobics.Name = "RBAerobics"
		Me.RBAerobics.Size = New System.Drawing.Size(116, 16)
		Me.RBAerobics.TabIndex = 8
		Me.RBAerobics.Text = "Aerobics w/o text"
		'
		'RBExercise12
		'
		Me.RBExercise12.ForeColor = System.Drawing.Color.Black
		Me.RBExercise12.Location = New System.Drawing.Point(166, 46)
		Me.RBExercise12.Name = "RBExercise12"
		Me.RBExercise12.Size = New System.Drawing.Size(176, 16)
		Me.RBExercise12.TabIndex = 6
		Me.RBExercise12.Text = "12 per page w/o instructions"
		'
		'RBExercise6
		'
		Me.RBExercise6.ForeColor = System.Drawing.Color.Black
		Me.RBExercise6.Location = New System.Drawing.Point(166, 14)
		Me.RBExercise6.Name = "RBExercise6"
		Me.RBExercise6.Size = New System.Drawing.Size(163, 16)
		Me.RBExercise6.TabIndex = 4
		Me.RBExercise6.Text = "6 per page w/ instructions"
		'
		'RBExercise3
		'
		Me.RBExercise3.ForeColor = System.Drawing.Color.Black
		Me.RBExercise3.Location = New System.Drawing.Point(3, 46)
		Me.RBExercise3.Name = "RBExercise3"
		Me.RBExercise3.Size = New System.Drawing.Size(163, 16)
		Me.RBExercise3.TabIndex = 2
		Me.RBExercise3.Text = "3 per page w/ instructions"
		'
		'RBExercise2
		'
		Me.RBExercise2.ForeColor = System.Drawing.Color.Black
		Me.RBExercise2.Location = New System.Drawing.Point(3, 30)
		Me.RBExercise2.Name = "RBExercise2"
		Me.RBExercise2.Size = New System.Drawing.Size(163, 16)
		Me.RBExercise2.TabIndex = 1
		Me.RBExercise2.Text = "2 per page w/ instructions"
		'
		'RBExercise1
		'
		Me.RBExercise1.ForeColor = System.Drawing.Color.Black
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
		Me.GReports.Location = New System.Drawing.Point(485, 154)
		Me.GReports.Name = "GReports"
		Me.GReports.Size = New System.Drawing.Size(282, 79)
		Me.GReports.TabIndex = 9
		Me.GReports.TabStop = False
		Me.GReports.Text = "Other Reports:"
		'
		'CBWorkoutBPM
		'
		Me.CBWorkoutBPM.BackColor = System.Drawing.Color.Silver
		Me.CBWorkoutBPM.ForeColor = System.Drawing.Color.Black
		Me.CBWorkoutBPM.Location = New System.Drawing.Point(142, 30)
		Me.CBWorkoutBPM.Name = "CBWorkoutBPM"
		Me.CBWorkoutBPM.Size = New System.Drawing.Size(138, 18)
		Me.CBWorkoutBPM.TabIndex = 5
		Me.CBWorkoutBPM.Text = "Workout Grid w/BPM"
		Me.CBWorkoutBPM.UseVisualStyleBackColor = False
		'
		'CBCover
		'
		Me.CBCover.ForeColor = System.Drawing.Color.Black
		Me.CBCover.Location = New System.Drawing.Point(142, 59)
		Me.CBCover.Name = "CBCover"
		Me.CBCover.Size = New System.Drawing.Size(86, 18)
		Me.CBCover.TabIndex = 7
		Me.CBCover.Text = "Cover Page"
		'
		'CBSite
		'
		Me.CBSite.ForeColor = System.Drawing.Color.Black
		Me.CBSite.Location = New System.Drawing.Point(3, 59)
		Me.CBSite.Name = "CBSite"
		Me.CBSite.Size = New System.Drawing.Size(80, 18)
		Me.CBSite.TabIndex = 3
		Me.CBSite.Text = "Site Copy"
		'
		'CBWorkoutBlank
		'
		Me.CBWorkoutBlank.ForeColor = System.Drawing.Color.Black
		Me.CBWorkoutBlank.Location = New System.Drawing.Point(142, 44)
		Me.CBWorkoutBlank.Name = "CBWorkoutBlank"
		Me.CBWorkoutBlank.Size = New System.Drawing.Size(138, 18)
		Me.CBWorkoutBlank.TabIndex = 6
		Me.CBWorkoutBlank.Text = "Workout Grid - Blank"
		'
		'CBWorkout
		'
		Me.CBWorkout.BackColor = System.Drawing.Color.Silver
		Me.CBWorkout.ForeColor = System.Drawing.Color.Black
		Me.CBWorkout.Location = New System.Drawing.Point(142, 15)
		Me.CBWorkout.Name = "CBWorkout"
		Me.CBWorkout.Size = New System.Drawing.Size(104, 18)
		Me.CBWorkout.TabIndex = 4
		Me.CBWorkout.Text = "Workout Grid"
		Me.CBWorkout.UseVisualStyleBackColor = False
		'
		'CBChart
		'
		Me.CBChart.ForeColor = System.Drawing.Color.Black
		Me.CBChart.Location = New System.Drawing.Point(3, 44)
		Me.CBChart.Name = "CBChart"
		Me.CBChart.Size = New System.Drawing.Size(133, 18)
		Me.CBChart.TabIndex = 2
		Me.CBChart.Text = "Chart Copy w/o Pics"
		'
		'CBChartPic
		'
		Me.CBChartPic.ForeColor = System.Drawing.Color.Black
		Me.CBChartPic.Location = New System.Drawing.Point(3, 29)
		Me.CBChartPic.Name = "CBChartPic"
		Me.CBChartPic.Size = New System.Drawing.Size(128, 18)
		Me.CBChartPic.TabIndex = 1
		Me.CBChartPic.Text = "Chart Copy w/ Pics"
		'
		'CBDateGrid
		'
		Me.CBDateGrid.ForeColor = System.Drawing.Color.Black
		Me.CBDateGrid.Location = New System.Drawing.Point(3, 15)
		Me.CBDateGrid.Name = "CBDateGrid"
		Me.CBDateGrid.Size = New System.Drawing.Size(76, 18)
		Me.CBDateGrid.TabIndex = 0
		Me.CBDateGrid.Text = "Date Grid"
		'
		'TX
		'
		Me.TX.Font = New System.Drawing.Font("Arial", 10.0!)
		Me.TX.Location = New System.Drawing.Point(156, 36)
		Me.TX.Name = "TX"
		Me.TX.Size = New System.Drawing.Size(80, 35)
		Me.TX.TabIndex = 518
		Me.TX.Text = "TX"
		Me.TX.ViewMode = TXTextControl.ViewMode.PageView
		Me.TX.Visible = False
		'
		'PBCancel
		'
		Me.PBCancel.AccessibleDescription = "Cancel"
		Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
		Me.PBCancel.Location = New System.Drawing.Point(658, 486)
		Me.PBCancel.Name = "PBCancel"
		Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBCancel.Size = New System.Drawing.Size(63, 39)
		Me.PBCancel.TabIndex = 21
		Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBCancel.UseVisualStyleBackColor = False
		'
		'PBHelp
		'
		Me.PBHelp.AccessibleDescription = "Help"
		Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
		Me.PBHelp.Location = New System.Drawing.Point(721, 486)
		Me.PBHelp.Name = "PBHelp"
		Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBHelp.Size = New System.Drawing.Size(63, 39)
		Me.PBHelp.TabIndex = 22
		Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBHelp.UseVisualStyleBackColor = False
		'
		'CmPractitioner
		'
		Me.CmPractitioner.Autocomplete = True
		Me.CmPractitioner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
		Me.CmPractitioner.Location = New System.Drawing.Point(330, 29)
		Me.CmPractitioner.Name = "CmPractitioner"
		Me.CmPractitioner.Size = New System.Drawing.Size(216, 24)
		Me.CmPractitioner.TabIndex = 1
		'
		'CmClient
		'
		Me.CmClient.Autocomplete = True
		Me.CmClient.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
		Me.CmClient.Location = New System.Drawing.Point(330, 3)
		Me.CmClient.Name = "CmClient"
		Me.CmClient.Size = New System.Drawing.Size(216, 24)
		Me.CmClient.TabIndex = 0
		'
		'TBProgram
		'
		Me.TBProgram.Controls.Add(Me.TPWarmUp)
		Me.TBProgram.Controls.Add(Me.TPWorkout)
		Me.TBProgram.Controls.Add(Me.TPCoolDown)
		Me.TBProgram.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
		Me.TBProgram.Location = New System.Drawing.Point(2, 312)
		Me.TBProgram.Name = "TBProgram"
		Me.TBProgram.SelectedIndex = 0
		Me.TBProgram.Size = New System.Drawing.Size(782, 151)
		Me.TBProgram.TabIndex = 11
		'
		'TPWarmUp
		'
		Me.TPWarmUp.BackColor = System.Drawing.Color.Silver
		Me.TPWarmUp.Controls.Add(Me.SGrid0)
		Me.TPWarmUp.Controls.Add(Me.Grid0)
		Me.TPWarmUp.Location = New System.Drawing.Point(4, 23)
		Me.TPWarmUp.Name = "TPWarmUp"
		Me.TPWarmUp.Size = New System.Drawing.Size(774, 124)
		Me.TPWarmUp.TabBackColor = System.Drawing.SystemColors.Control
		Me.TPWarmUp.TabForeColor = System.Drawing.Color.Black
		Me.TPWarmUp.TabIndex = 0
		Me.TPWarmUp.Text = "Warm Up"
		'
		'SGrid0
		'
		Me.SGrid0.Location = New System.Drawing.Point(380, 62)
		Me.SGrid0.Maximum = 32000
		Me.SGrid0.Name = "SGrid0"
		Me.SGrid0.Size = New System.Drawing.Size(14, 22)
		Me.SGrid0.TabIndex = 1
		Me.SGrid0.Value = 16000
		'
		'Grid0
		'
		Me.Grid0.AllowColMove = False
		Me.Grid0.AllowFilter = False
		Me.Grid0.AllowSort = False
		Me.Grid0.GroupByCaption = "Drag a column header here to group by that column"
		Me.Grid0.Images.Add(CType(resources.GetObject("Grid0.Images"), System.Drawing.Image))
		Me.Grid0.Location = New System.Drawing.Point(0, 0)
		Me.Grid0.Name = "Grid0"
		Me.Grid0.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.Grid0.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.Grid0.PreviewInfo.ZoomFactor = 75.0R
		Me.Grid0.PrintInfo.PageSettings = CType(resources.GetObject("Grid0.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.Grid0.Size = New System.Drawing.Size(774, 124)
		Me.Grid0.TabIndex = 0
		Me.Grid0.Text = "C1TrueDBGrid1"
		Me.Grid0.PropBag = resources.GetString("Grid0.PropBag")
		'
		'TPWorkout
		'
		Me.TPWorkout.BackColor = System.Drawing.Color.Silver
		Me.TPWorkout.Controls.Add(Me.SGrid1)
		Me.TPWorkout.Controls.Add(Me.Grid1)
		Me.TPWorkout.Location = New System.Drawing.Point(4, 23)
		Me.TPWorkout.Name = "TPWorkout"
		Me.TPWorkout.Size = New System.Drawing.Size(774, 124)
		Me.TPWorkout.TabBackColor = System.Drawing.SystemColors.Control
		Me.TPWorkout.TabForeColor = System.Drawing.Color.Black
		Me.TPWorkout.TabIndex = 1
		Me.TPWorkout.Text = "Workout"
		'
		'SGrid1
		'
		Me.SGrid1.Location = New System.Drawing.Point(380, 51)
		Me.SGrid1.Maximum = 32000
		Me.SGrid1.Name = "SGrid1"
		Me.SGrid1.Size = New System.Drawing.Size(14, 22)
		Me.SGrid1.TabIndex = 160
		Me.SGrid1.Value = 16000
		'
		'Grid1
		'
		Me.Grid1.AllowColMove = False
		Me.Grid1.AllowFilter = False
		Me.Grid1.AllowSort = False
		Me.Grid1.GroupByCaption = "Drag a column header here to group by that column"
		Me.Grid1.Images.Add(CType(resources.GetObject("Grid1.Images"), System.Drawing.Image))
		Me.Grid1.Location = New System.Drawing.Point(0, 0)
		Me.Grid1.Name = "Grid1"
		Me.Grid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.Grid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.Grid1.PreviewInfo.ZoomFactor = 75.0R
		Me.Grid1.PrintInfo.PageSettings = CType(resources.GetObject("Grid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.Grid1.Size = New System.Drawing.Size(774, 124)
		Me.Grid1.TabIndex = 13
		Me.Grid1.Text = "C1TrueDBGrid1"
		Me.Grid1.PropBag = resources.GetString("Grid1.PropBag")
		'
		'TPCoolDown
		'
		Me.TPCoolDown.BackColor = System.Drawing.Color.Silver
		Me.TPCoolDown.Controls.Add(Me.SGrid2)
		Me.TPCoolDown.Controls.Add(Me.Grid2)
		Me.TPCoolDown.Location = New System.Drawing.Point(4, 23)
		Me.TPCoolDown.Name = "TPCoolDown"
		Me.TPCoolDown.Size = New System.Drawing.Size(774, 124)
		Me.TPCoolDown.TabBackColor = System.Drawing.SystemColors.Control
		Me.TPCoolDown.TabForeColor = System.Drawing.Color.Black
		Me.TPCoolDown.TabIndex = 2
		Me.TPCoolDown.Text = "Cool Down"
		'
		'SGrid2
		'
		Me.SGrid2.Location = New System.Drawing.Point(380, 51)
		Me.SGrid2.Maximum = 32000
		Me.SGrid2.Name = "SGrid2"
		Me.SGrid2.Size = New System.Drawing.Size(14, 22)
		Me.SGrid2.TabIndex = 160
		Me.SGrid2.Value = 16000
		'
		'Grid2
		'
		Me.Grid2.AllowColMove = False
		Me.Grid2.AllowFilter = False
		Me.Grid2.AllowSort = False
		Me.Grid2.GroupByCaption = "Drag a column header here to group by that column"
		Me.Grid2.Images.Add(CType(resources.GetObject("Grid2.Images"), System.Drawing.Image))
		Me.Grid2.Location = New System.Drawing.Point(0, 0)
		Me.Grid2.Name = "Grid2"
		Me.Grid2.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.Grid2.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.Grid2.PreviewInfo.ZoomFactor = 75.0R
		Me.Grid2.PrintInfo.PageSettings = CType(resources.GetObject("Grid2.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.Grid2.Size = New System.Drawing.Size(774, 124)
		Me.Grid2.TabIndex = 14
		Me.Grid2.Text = "C1TrueDBGrid1"
		Me.Grid2.PropBag = resources.GetString("Grid2.PropBag")
		'
		'FmPrint
		'
		Me.AcceptButton = Me.PBPrint
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CancelButton = Me.PBCancel
		Me.ClientSize = New System.Drawing.Size(784, 526)
		Me.Controls.Add(Me.PBTime)
		Me.Controls.Add(Me.CBDoNotSave)
		Me.Controls.Add(Me.CBStay)
		Me.Controls.Add(Me.CBPrintDialog)
		Me.Controls.Add(Me.TX)
		Me.Controls.Add(Me.CBMaker)
		Me.Controls.Add(Me.GroupBox6)
		Me.Controls.Add(Me.GReports)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.PBExport)
		Me.Controls.Add(Me.CmPractitioner)
		Me.Controls.Add(Me.CmClient)
		Me.Controls.Add(Me.PBStock)
		Me.Controls.Add(Me.PBTargetHeartRate)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.TBProgram)
		Me.Controls.Add(Me.GOptions)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.PBHelp)
		Me.Controls.Add(Me.PBCancel)
		Me.Controls.Add(Me.PBSave)
		Me.Controls.Add(Me.PBPreview)
		Me.Controls.Add(Me.PBEmail)
		Me.Controls.Add(Me.PBPrint)
		Me.Controls.Add(Me.EnChartComment)
		Me.Controls.Add(Me.EnComment)
		Me.Controls.Add(Me.CMLanguage)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.LIssuedBy)
		Me.Controls.Add(Me.LLanguage)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(230, 145)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(790, 482)
		Me.Name = "FmPrint"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Printing Information"
		Me.GOptions.ResumeLayout(False)
		Me.GPictures.ResumeLayout(False)
		CType(Me.EnGridDays, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox6.ResumeLayout(False)
		Me.GReports.ResumeLayout(False)
		Me.TBProgram.ResumeLayout(False)
		Me.TPWarmUp.ResumeLayout(False)
		CType(Me.Grid0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TPWorkout.ResumeLayout(False)
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TPCoolDown.ResumeLayout(False)
		CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
