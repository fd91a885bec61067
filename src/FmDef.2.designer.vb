Partial Class FmDef
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmDef))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GPediatrics = New System.Windows.Forms.GroupBox
        Me.RBPResisted = New System.Windows.Forms.RadioButton
        Me.RBPActive = New System.Windows.Forms.RadioButton
        Me.RBPSensory = New System.Windows.Forms.RadioButton
        Me.RBPMotor = New System.Windows.Forms.RadioButton
        Me.RBPADL = New System.Windows.Forms.RadioButton
        Me.RBPSkills = New System.Windows.Forms.RadioButton
        Me.RBPPositioning = New System.Windows.Forms.RadioButton
        Me.RBPStabilize = New System.Windows.Forms.RadioButton
        Me.RBPIsometric = New System.Windows.Forms.RadioButton
        Me.RBPStretch = New System.Windows.Forms.RadioButton
        Me.RBPPassive = New System.Windows.Forms.RadioButton
        Me.GCatagory = New System.Windows.Forms.GroupBox
        Me.RBMain = New System.Windows.Forms.RadioButton
        Me.RBPediatrics = New System.Windows.Forms.RadioButton
        Me.CmRate = New System.Windows.Forms.ComboBox
        Me.CmRepetitions = New System.Windows.Forms.ComboBox
        Me.CMHold = New System.Windows.Forms.ComboBox
        Me.CMRest = New System.Windows.Forms.ComboBox
        Me.CmTimes = New System.Windows.Forms.ComboBox
        Me.GMain = New System.Windows.Forms.GroupBox
        Me.RBDynamic = New System.Windows.Forms.RadioButton
        Me.RBStatic = New System.Windows.Forms.RadioButton
        Me.RBPlyometrics = New System.Windows.Forms.RadioButton
        Me.RBYoga = New System.Windows.Forms.RadioButton
        Me.RBCardioVascular = New System.Windows.Forms.RadioButton
        Me.RBResisted = New System.Windows.Forms.RadioButton
        Me.RBAROM = New System.Windows.Forms.RadioButton
        Me.RBAAROM = New System.Windows.Forms.RadioButton
        Me.RBMobilization = New System.Windows.Forms.RadioButton
        Me.RBStabilization = New System.Windows.Forms.RadioButton
        Me.RBPROM = New System.Windows.Forms.RadioButton
        Me.RBIsometrics = New System.Windows.Forms.RadioButton
        Me.RBStretch = New System.Windows.Forms.RadioButton
        Me.CBRate = New System.Windows.Forms.CheckBox
        Me.CBHold = New System.Windows.Forms.CheckBox
        Me.CBRest = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBSave = New System.Windows.Forms.Button
        Me.EnRest = New System.Windows.Forms.NumericUpDown
        Me.EnHold = New System.Windows.Forms.NumericUpDown
        Me.EnRate = New System.Windows.Forms.NumericUpDown
        Me.EnRate2 = New System.Windows.Forms.NumericUpDown
        Me.EnSets = New System.Windows.Forms.NumericUpDown
        Me.EnRepetitions = New System.Windows.Forms.NumericUpDown
        Me.GPediatrics.SuspendLayout()
        Me.GCatagory.SuspendLayout()
        Me.GMain.SuspendLayout()
        CType(Me.EnRest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnHold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'GPediatrics
        Me.GPediatrics.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GPediatrics.Controls.Add(Me.RBPResisted)
        Me.GPediatrics.Controls.Add(Me.RBPActive)
        Me.GPediatrics.Controls.Add(Me.RBPSensory)
        Me.GPediatrics.Controls.Add(Me.RBPMotor)
        Me.GPediatrics.Controls.Add(Me.RBPADL)
        Me.GPediatrics.Controls.Add(Me.RBPSkills)
        Me.GPediatrics.Controls.Add(Me.RBPPositioning)
        Me.GPediatrics.Controls.Add(Me.RBPStabilize)
        Me.GPediatrics.Controls.Add(Me.RBPIsometric)
        Me.GPediatrics.Controls.Add(Me.RBPStretch)
        Me.GPediatrics.Controls.Add(Me.RBPPassive)
        Me.GPediatrics.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GPediatrics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GPediatrics.Location = New System.Drawing.Point(121, 2)
        Me.GPediatrics.Name = "GPediatrics"
        Me.GPediatrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GPediatrics.Size = New System.Drawing.Size(309, 96)
        Me.GPediatrics.TabIndex = 34
        Me.GPediatrics.TabStop = False
        Me.GPediatrics.Text = "Select Pediatric Type to Change:"
        Me.GPediatrics.Visible = False
        'RBPResisted
        Me.RBPResisted.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPResisted.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPResisted.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPResisted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPResisted.Location = New System.Drawing.Point(102, 18)
        Me.RBPResisted.Name = "RBPResisted"
        Me.RBPResisted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPResisted.Size = New System.Drawing.Size(85, 17)
        Me.RBPResisted.TabIndex = 18
        Me.RBPResisted.Tag = "PResisted_Flag"
        Me.RBPResisted.Text = "Resisted"
        Me.RBPResisted.UseVisualStyleBackColor = False
        'RBPActive
        Me.RBPActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPActive.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPActive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPActive.Location = New System.Drawing.Point(6, 75)
        Me.RBPActive.Name = "RBPActive"
        Me.RBPActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPActive.Size = New System.Drawing.Size(73, 17)
        Me.RBPActive.TabIndex = 17
        Me.RBPActive.Tag = "PActive_Flag"
        Me.RBPActive.Text = "AROM"
        Me.RBPActive.UseVisualStyleBackColor = False
        'RBPSensory
        Me.RBPSensory.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPSensory.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPSensory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPSensory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPSensory.Location = New System.Drawing.Point(6, 56)
        Me.RBPSensory.Name = "RBPSensory"
        Me.RBPSensory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPSensory.Size = New System.Drawing.Size(79, 17)
        Me.RBPSensory.TabIndex = 16
        Me.RBPSensory.Tag = "SMotor_Flag"
        Me.RBPSensory.Text = "Sensory"
        Me.RBPSensory.UseVisualStyleBackColor = False
        'RBPMotor
        Me.RBPMotor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPMotor.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPMotor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPMotor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPMotor.Location = New System.Drawing.Point(6, 37)
        Me.RBPMotor.Name = "RBPMotor"
        Me.RBPMotor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPMotor.Size = New System.Drawing.Size(97, 16)
        Me.RBPMotor.TabIndex = 15
        Me.RBPMotor.Tag = "Motor_Flag"
        Me.RBPMotor.Text = "Motor Dev"
        Me.RBPMotor.UseVisualStyleBackColor = False
        'RBPADL
        Me.RBPADL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPADL.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPADL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPADL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPADL.Location = New System.Drawing.Point(6, 17)
        Me.RBPADL.Name = "RBPADL"
        Me.RBPADL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPADL.Size = New System.Drawing.Size(73, 17)
        Me.RBPADL.TabIndex = 14
        Me.RBPADL.TabStop = True
        Me.RBPADL.Tag = "ADL_Flag"
        Me.RBPADL.Text = "ADL"
        Me.RBPADL.UseVisualStyleBackColor = False
        'RBPSkills
        Me.RBPSkills.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPSkills.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPSkills.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPSkills.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPSkills.Location = New System.Drawing.Point(192, 39)
        Me.RBPSkills.Name = "RBPSkills"
        Me.RBPSkills.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPSkills.Size = New System.Drawing.Size(103, 17)
        Me.RBPSkills.TabIndex = 23
        Me.RBPSkills.Tag = "Skills_Flag"
        Me.RBPSkills.Text = "Skills/Func"
        Me.RBPSkills.UseVisualStyleBackColor = False
        'RBPPositioning
        Me.RBPPositioning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPPositioning.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPPositioning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPPositioning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPPositioning.Location = New System.Drawing.Point(192, 60)
        Me.RBPPositioning.Name = "RBPPositioning"
        Me.RBPPositioning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPPositioning.Size = New System.Drawing.Size(103, 17)
        Me.RBPPositioning.TabIndex = 24
        Me.RBPPositioning.Tag = "Positioning_Flag"
        Me.RBPPositioning.Text = "Positioning"
        Me.RBPPositioning.UseVisualStyleBackColor = False
        'RBPStabilize
        Me.RBPStabilize.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPStabilize.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPStabilize.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPStabilize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPStabilize.Location = New System.Drawing.Point(102, 37)
        Me.RBPStabilize.Name = "RBPStabilize"
        Me.RBPStabilize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPStabilize.Size = New System.Drawing.Size(85, 17)
        Me.RBPStabilize.TabIndex = 19
        Me.RBPStabilize.Tag = "PStabilization_Flag"
        Me.RBPStabilize.Text = "Stabilize"
        Me.RBPStabilize.UseVisualStyleBackColor = False
        'RBPIsometric
        Me.RBPIsometric.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPIsometric.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPIsometric.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPIsometric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPIsometric.Location = New System.Drawing.Point(102, 56)
        Me.RBPIsometric.Name = "RBPIsometric"
        Me.RBPIsometric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPIsometric.Size = New System.Drawing.Size(91, 17)
        Me.RBPIsometric.TabIndex = 20
        Me.RBPIsometric.Tag = "PIsometrics_Flag"
        Me.RBPIsometric.Text = "Isometric"
        Me.RBPIsometric.UseVisualStyleBackColor = False
        'RBPStretch
        Me.RBPStretch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPStretch.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPStretch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPStretch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPStretch.Location = New System.Drawing.Point(102, 74)
        Me.RBPStretch.Name = "RBPStretch"
        Me.RBPStretch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPStretch.Size = New System.Drawing.Size(73, 17)
        Me.RBPStretch.TabIndex = 21
        Me.RBPStretch.Tag = "PStretch_Flag"
        Me.RBPStretch.Text = "Stretch"
        Me.RBPStretch.UseVisualStyleBackColor = False
        'RBPPassive
        Me.RBPPassive.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPPassive.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPPassive.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPPassive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPPassive.Location = New System.Drawing.Point(192, 18)
        Me.RBPPassive.Name = "RBPPassive"
        Me.RBPPassive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPPassive.Size = New System.Drawing.Size(70, 17)
        Me.RBPPassive.TabIndex = 22
        Me.RBPPassive.Tag = "PPassive_Flag"
        Me.RBPPassive.Text = "PROM"
        Me.RBPPassive.UseVisualStyleBackColor = False
        'GCatagory
        Me.GCatagory.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GCatagory.Controls.Add(Me.RBMain)
        Me.GCatagory.Controls.Add(Me.RBPediatrics)
        Me.GCatagory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GCatagory.ForeColor = System.Drawing.Color.Black
        Me.GCatagory.Location = New System.Drawing.Point(6, 2)
        Me.GCatagory.Name = "GCatagory"
        Me.GCatagory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GCatagory.Size = New System.Drawing.Size(105, 60)
        Me.GCatagory.TabIndex = 31
        Me.GCatagory.TabStop = False
        Me.GCatagory.Text = "Category:"
        'RBMain
        Me.RBMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBMain.Checked = True
        Me.RBMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBMain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBMain.ForeColor = System.Drawing.Color.Black
        Me.RBMain.Location = New System.Drawing.Point(6, 21)
        Me.RBMain.Name = "RBMain"
        Me.RBMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBMain.Size = New System.Drawing.Size(73, 17)
        Me.RBMain.TabIndex = 0
        Me.RBMain.TabStop = True
        Me.RBMain.Text = "Main"
        Me.RBMain.UseVisualStyleBackColor = False
        'RBPediatrics
        Me.RBPediatrics.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPediatrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPediatrics.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPediatrics.ForeColor = System.Drawing.Color.Black
        Me.RBPediatrics.Location = New System.Drawing.Point(6, 40)
        Me.RBPediatrics.Name = "RBPediatrics"
        Me.RBPediatrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPediatrics.Size = New System.Drawing.Size(97, 15)
        Me.RBPediatrics.TabIndex = 1
        Me.RBPediatrics.Text = "Pediatrics"
        Me.RBPediatrics.UseVisualStyleBackColor = False
        'CmRate
        Me.CmRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmRate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmRate.Location = New System.Drawing.Point(308, 204)
        Me.CmRate.Name = "CmRate"
        Me.CmRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmRate.Size = New System.Drawing.Size(127, 24)
        Me.CmRate.TabIndex = 34
        'CmRepetitions
        Me.CmRepetitions.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmRepetitions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmRepetitions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmRepetitions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmRepetitions.Location = New System.Drawing.Point(242, 264)
        Me.CmRepetitions.Name = "CmRepetitions"
        Me.CmRepetitions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmRepetitions.Size = New System.Drawing.Size(145, 24)
        Me.CmRepetitions.TabIndex = 37
        'CMHold
        Me.CMHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMHold.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMHold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMHold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMHold.Location = New System.Drawing.Point(204, 172)
        Me.CMHold.Name = "CMHold"
        Me.CMHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMHold.Size = New System.Drawing.Size(127, 24)
        Me.CMHold.TabIndex = 30
        'CMRest
        Me.CMRest.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMRest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMRest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMRest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMRest.Location = New System.Drawing.Point(116, 134)
        Me.CMRest.Name = "CMRest"
        Me.CMRest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMRest.Size = New System.Drawing.Size(117, 24)
        Me.CMRest.TabIndex = 27
        'CmTimes
        Me.CmTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmTimes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmTimes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmTimes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmTimes.Location = New System.Drawing.Point(136, 294)
        Me.CmTimes.Name = "CmTimes"
        Me.CmTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmTimes.Size = New System.Drawing.Size(249, 24)
        Me.CmTimes.TabIndex = 38
        'GMain
        Me.GMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GMain.Controls.Add(Me.RBDynamic)
        Me.GMain.Controls.Add(Me.RBStatic)
        Me.GMain.Controls.Add(Me.RBPlyometrics)
        Me.GMain.Controls.Add(Me.RBYoga)
        Me.GMain.Controls.Add(Me.RBCardioVascular)
        Me.GMain.Controls.Add(Me.RBResisted)
        Me.GMain.Controls.Add(Me.RBAROM)
        Me.GMain.Controls.Add(Me.RBAAROM)
        Me.GMain.Controls.Add(Me.RBMobilization)
        Me.GMain.Controls.Add(Me.RBStabilization)
        Me.GMain.Controls.Add(Me.RBPROM)
        Me.GMain.Controls.Add(Me.RBIsometrics)
        Me.GMain.Controls.Add(Me.RBStretch)
        Me.GMain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GMain.ForeColor = System.Drawing.Color.Black
        Me.GMain.Location = New System.Drawing.Point(114, 2)
        Me.GMain.Name = "GMain"
        Me.GMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GMain.Size = New System.Drawing.Size(322, 124)
        Me.GMain.TabIndex = 25
        Me.GMain.TabStop = False
        Me.GMain.Text = "Select Exercise Type to Change:"
        'RBDynamic
        Me.RBDynamic.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBDynamic.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBDynamic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBDynamic.ForeColor = System.Drawing.Color.Black
        Me.RBDynamic.Location = New System.Drawing.Point(220, 81)
        Me.RBDynamic.Name = "RBDynamic"
        Me.RBDynamic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBDynamic.Size = New System.Drawing.Size(97, 20)
        Me.RBDynamic.TabIndex = 13
        Me.RBDynamic.Tag = "Dynamic_Flag"
        Me.RBDynamic.Text = "Dynamic"
        Me.RBDynamic.UseVisualStyleBackColor = False
        'RBStatic
        Me.RBStatic.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBStatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBStatic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBStatic.ForeColor = System.Drawing.Color.Black
        Me.RBStatic.Location = New System.Drawing.Point(118, 21)
        Me.RBStatic.Name = "RBStatic"
        Me.RBStatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBStatic.Size = New System.Drawing.Size(62, 20)
        Me.RBStatic.TabIndex = 5
        Me.RBStatic.Tag = "Static_Flag"
        Me.RBStatic.Text = "Static"
        Me.RBStatic.UseVisualStyleBackColor = False
        'RBPlyometrics
        Me.RBPlyometrics.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPlyometrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPlyometrics.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPlyometrics.ForeColor = System.Drawing.Color.Black
        Me.RBPlyometrics.Location = New System.Drawing.Point(220, 21)
        Me.RBPlyometrics.Name = "RBPlyometrics"
        Me.RBPlyometrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPlyometrics.Size = New System.Drawing.Size(100, 20)
        Me.RBPlyometrics.TabIndex = 9
        Me.RBPlyometrics.Tag = "Plyometrics_Flag"
        Me.RBPlyometrics.Text = "Plyometrics"
        Me.RBPlyometrics.UseVisualStyleBackColor = False
        'RBYoga
        Me.RBYoga.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBYoga.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBYoga.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBYoga.ForeColor = System.Drawing.Color.Black
        Me.RBYoga.Location = New System.Drawing.Point(220, 61)
        Me.RBYoga.Name = "RBYoga"
        Me.RBYoga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBYoga.Size = New System.Drawing.Size(68, 20)
        Me.RBYoga.TabIndex = 12
        Me.RBYoga.Tag = "Yoga_Flag"
        Me.RBYoga.Text = "Yoga"
        Me.RBYoga.UseVisualStyleBackColor = False
        'RBCardioVascular
        Me.RBCardioVascular.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBCardioVascular.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBCardioVascular.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBCardioVascular.ForeColor = System.Drawing.Color.Black
        Me.RBCardioVascular.Location = New System.Drawing.Point(220, 41)
        Me.RBCardioVascular.Name = "RBCardioVascular"
        Me.RBCardioVascular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBCardioVascular.Size = New System.Drawing.Size(68, 20)
        Me.RBCardioVascular.TabIndex = 10
        Me.RBCardioVascular.Tag = "Cardiovascular_Flag"
        Me.RBCardioVascular.Text = "Cardio"
        Me.RBCardioVascular.UseVisualStyleBackColor = False
        'RBResisted
        Me.RBResisted.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBResisted.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBResisted.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBResisted.ForeColor = System.Drawing.Color.Black
        Me.RBResisted.Location = New System.Drawing.Point(118, 81)
        Me.RBResisted.Name = "RBResisted"
        Me.RBResisted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBResisted.Size = New System.Drawing.Size(97, 20)
        Me.RBResisted.TabIndex = 8
        Me.RBResisted.Tag = "Resisted_Flag"
        Me.RBResisted.Text = "Resist/Gym"
        Me.RBResisted.UseVisualStyleBackColor = False
        'RBAROM
        Me.RBAROM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBAROM.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBAROM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAROM.ForeColor = System.Drawing.Color.Black
        Me.RBAROM.Location = New System.Drawing.Point(8, 101)
        Me.RBAROM.Name = "RBAROM"
        Me.RBAROM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBAROM.Size = New System.Drawing.Size(69, 20)
        Me.RBAROM.TabIndex = 4
        Me.RBAROM.Tag = "Active_Flag"
        Me.RBAROM.Text = "AROM"
        Me.RBAROM.UseVisualStyleBackColor = False
        'RBAAROM
        Me.RBAAROM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBAAROM.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBAAROM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBAAROM.ForeColor = System.Drawing.Color.Black
        Me.RBAAROM.Location = New System.Drawing.Point(8, 61)
        Me.RBAAROM.Name = "RBAAROM"
        Me.RBAAROM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBAAROM.Size = New System.Drawing.Size(79, 20)
        Me.RBAAROM.TabIndex = 2
        Me.RBAAROM.Tag = "Assisted_Flag"
        Me.RBAAROM.Text = "AAROM"
        Me.RBAAROM.UseVisualStyleBackColor = False
        'RBMobilization
        Me.RBMobilization.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBMobilization.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBMobilization.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBMobilization.ForeColor = System.Drawing.Color.Black
        Me.RBMobilization.Location = New System.Drawing.Point(8, 81)
        Me.RBMobilization.Name = "RBMobilization"
        Me.RBMobilization.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBMobilization.Size = New System.Drawing.Size(103, 20)
        Me.RBMobilization.TabIndex = 3
        Me.RBMobilization.Tag = "Mobilization_Flag"
        Me.RBMobilization.Text = "Mobilization"
        Me.RBMobilization.UseVisualStyleBackColor = False
        'RBStabilization
        Me.RBStabilization.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBStabilization.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBStabilization.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBStabilization.ForeColor = System.Drawing.Color.Black
        Me.RBStabilization.Location = New System.Drawing.Point(118, 61)
        Me.RBStabilization.Name = "RBStabilization"
        Me.RBStabilization.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBStabilization.Size = New System.Drawing.Size(102, 20)
        Me.RBStabilization.TabIndex = 7
        Me.RBStabilization.Tag = "Stabilization_Flag"
        Me.RBStabilization.Text = "Stabilization"
        Me.RBStabilization.UseVisualStyleBackColor = False
        'RBPROM
        Me.RBPROM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPROM.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPROM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPROM.ForeColor = System.Drawing.Color.Black
        Me.RBPROM.Location = New System.Drawing.Point(8, 41)
        Me.RBPROM.Name = "RBPROM"
        Me.RBPROM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPROM.Size = New System.Drawing.Size(67, 20)
        Me.RBPROM.TabIndex = 1
        Me.RBPROM.Tag = "Passive_Flag"
        Me.RBPROM.Text = "PROM"
        Me.RBPROM.UseVisualStyleBackColor = False
        'RBIsometrics
        Me.RBIsometrics.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBIsometrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBIsometrics.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBIsometrics.ForeColor = System.Drawing.Color.Black
        Me.RBIsometrics.Location = New System.Drawing.Point(118, 41)
        Me.RBIsometrics.Name = "RBIsometrics"
        Me.RBIsometrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBIsometrics.Size = New System.Drawing.Size(97, 20)
        Me.RBIsometrics.TabIndex = 6
        Me.RBIsometrics.Tag = "Isometrics_Flag"
        Me.RBIsometrics.Text = "Isometrics"
        Me.RBIsometrics.UseVisualStyleBackColor = False
        'RBStretch
        Me.RBStretch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBStretch.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBStretch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBStretch.ForeColor = System.Drawing.Color.Black
        Me.RBStretch.Location = New System.Drawing.Point(8, 21)
        Me.RBStretch.Name = "RBStretch"
        Me.RBStretch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBStretch.Size = New System.Drawing.Size(73, 20)
        Me.RBStretch.TabIndex = 0
        Me.RBStretch.TabStop = True
        Me.RBStretch.Tag = "Stretch_Flag"
        Me.RBStretch.Text = "Stretch"
        Me.RBStretch.UseVisualStyleBackColor = False
        'CBRate
        Me.CBRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBRate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBRate.ForeColor = System.Drawing.Color.Black
        Me.CBRate.Location = New System.Drawing.Point(6, 208)
        Me.CBRate.Name = "CBRate"
        Me.CBRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBRate.Size = New System.Drawing.Size(79, 16)
        Me.CBRate.TabIndex = 31
        Me.CBRate.Text = "Perform"
        Me.CBRate.UseVisualStyleBackColor = False
        'CBHold
        Me.CBHold.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBHold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBHold.ForeColor = System.Drawing.Color.Black
        Me.CBHold.Location = New System.Drawing.Point(6, 176)
        Me.CBHold.Name = "CBHold"
        Me.CBHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBHold.Size = New System.Drawing.Size(145, 16)
        Me.CBHold.TabIndex = 28
        Me.CBHold.Text = "Hold exercise for"
        Me.CBHold.UseVisualStyleBackColor = False
        'CBRest
        Me.CBRest.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBRest.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBRest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBRest.ForeColor = System.Drawing.Color.Black
        Me.CBRest.Location = New System.Drawing.Point(6, 140)
        Me.CBRest.Name = "CBRest"
        Me.CBRest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBRest.Size = New System.Drawing.Size(55, 16)
        Me.CBRest.TabIndex = 25
        Me.CBRest.Text = "Rest"
        Me.CBRest.UseVisualStyleBackColor = False
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(132, 206)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(129, 21)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "repetition(s) every"
        'Label3
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(52, 296)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 19)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Frequency:"
        'Label5
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(234, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "between sets."
        'Label2
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(56, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(136, 19)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Repetitions/Minutes:"
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(154, 240)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Sets:"
        'PBHelp
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(282, 326)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 41
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        'PBCancel
        Me.PBCancel.AccessibleDescription = "Done"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(190, 326)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 40
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        'PBSave
        Me.PBSave.AccessibleDescription = "Save"
        Me.PBSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBSave.Image = CType(resources.GetObject("PBSave.Image"), System.Drawing.Image)
        Me.PBSave.Location = New System.Drawing.Point(98, 326)
        Me.PBSave.Name = "PBSave"
        Me.PBSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBSave.Size = New System.Drawing.Size(63, 39)
        Me.PBSave.TabIndex = 39
        Me.PBSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBSave.UseVisualStyleBackColor = False
        'EnRest
        Me.EnRest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnRest.Location = New System.Drawing.Point(66, 134)
        Me.EnRest.Name = "EnRest"
        Me.EnRest.Size = New System.Drawing.Size(44, 22)
        Me.EnRest.TabIndex = 26
        'EnHold
        Me.EnHold.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnHold.Location = New System.Drawing.Point(156, 172)
        Me.EnHold.Name = "EnHold"
        Me.EnHold.Size = New System.Drawing.Size(44, 22)
        Me.EnHold.TabIndex = 29
        'EnRate
        Me.EnRate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnRate.Location = New System.Drawing.Point(86, 204)
        Me.EnRate.Name = "EnRate"
        Me.EnRate.Size = New System.Drawing.Size(44, 22)
        Me.EnRate.TabIndex = 32
        'EnRate2
        Me.EnRate2.BackColor = System.Drawing.Color.White
        Me.EnRate2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnRate2.Location = New System.Drawing.Point(264, 204)
        Me.EnRate2.Name = "EnRate2"
        Me.EnRate2.Size = New System.Drawing.Size(44, 22)
        Me.EnRate2.TabIndex = 33
        'EnSets
        Me.EnSets.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnSets.Location = New System.Drawing.Point(196, 238)
        Me.EnSets.Name = "EnSets"
        Me.EnSets.Size = New System.Drawing.Size(44, 22)
        Me.EnSets.TabIndex = 35
        'EnRepetitions
        Me.EnRepetitions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EnRepetitions.Location = New System.Drawing.Point(196, 264)
        Me.EnRepetitions.Name = "EnRepetitions"
        Me.EnRepetitions.Size = New System.Drawing.Size(44, 22)
        Me.EnRepetitions.TabIndex = 36
        'FmDef
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(441, 372)
        Me.Controls.Add(Me.EnRepetitions)
        Me.Controls.Add(Me.EnSets)
        Me.Controls.Add(Me.EnRate2)
        Me.Controls.Add(Me.EnRate)
        Me.Controls.Add(Me.EnHold)
        Me.Controls.Add(Me.EnRest)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBSave)
        Me.Controls.Add(Me.GCatagory)
        Me.Controls.Add(Me.CmRate)
        Me.Controls.Add(Me.CmRepetitions)
        Me.Controls.Add(Me.CMHold)
        Me.Controls.Add(Me.CMRest)
        Me.Controls.Add(Me.CmTimes)
        Me.Controls.Add(Me.CBRate)
        Me.Controls.Add(Me.CBHold)
        Me.Controls.Add(Me.CBRest)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GMain)
        Me.Controls.Add(Me.GPediatrics)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(73, 156)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmDef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Exercise Defaults"
        Me.GPediatrics.ResumeLayout(False)
        Me.GCatagory.ResumeLayout(False)
        Me.GMain.ResumeLayout(False)
        CType(Me.EnRest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnHold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
