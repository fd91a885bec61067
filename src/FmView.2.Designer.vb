Partial Class FmView
	Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmView))
        Dim RasterMagnifyGlass1 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBRemovePyramids = New System.Windows.Forms.Button
        Me.PBPyramids = New System.Windows.Forms.Button
        Me.PBSave = New System.Windows.Forms.Button
        Me.PBRestore = New System.Windows.Forms.Button
        Me.PBCriteria = New System.Windows.Forms.Button
        Me.PBModify = New System.Windows.Forms.Button
        Me.PBCopy = New System.Windows.Forms.Button
        Me.PBDelete = New System.Windows.Forms.Button
        Me.EnUse = New System.Windows.Forms.TextBox
        Me.CmRate = New System.Windows.Forms.ComboBox
        Me.EnEnglishSpecial = New System.Windows.Forms.TextBox
        Me.EnEnglishText = New System.Windows.Forms.TextBox
        Me.CMLanguage = New System.Windows.Forms.ComboBox
        Me.CmTimes = New System.Windows.Forms.ComboBox
        Me.FOptions = New System.Windows.Forms.GroupBox
        Me.CmRepetitions = New System.Windows.Forms.ComboBox
        Me.CmWeight = New System.Windows.Forms.ComboBox
        Me.CmHold = New System.Windows.Forms.ComboBox
        Me.CmRest = New System.Windows.Forms.ComboBox
        Me.PBBack = New System.Windows.Forms.Button
        Me.CBRate = New System.Windows.Forms.CheckBox
        Me.PBNext = New System.Windows.Forms.Button
        Me.CBUse = New System.Windows.Forms.CheckBox
        Me.CBHold = New System.Windows.Forms.CheckBox
        Me.CBRest = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LExerciseNumber = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.EnRest = New System.Windows.Forms.NumericUpDown
        Me.EnHold = New System.Windows.Forms.NumericUpDown
        Me.EnRate = New System.Windows.Forms.NumericUpDown
        Me.EnRate2 = New System.Windows.Forms.NumericUpDown
        Me.EnSets = New System.Windows.Forms.NumericUpDown
        Me.EnRepetitions = New System.Windows.Forms.NumericUpDown
        Me.LNoPicture = New System.Windows.Forms.Label
        Me.ExPicture = New Leadtools.WinForms.RasterImageViewer
        Me.PBOk = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBHelp = New System.Windows.Forms.Button
        Me.EnSpecial = New Keyoti.RapidSpell.AYTTextBox
        Me.Spell = New Keyoti.RapidSpell.RapidSpellAsYouType(Me.components)
        Me.EnText = New Keyoti.RapidSpell.AYTTextBox
        Me.LPyramids1 = New System.Windows.Forms.Label
        Me.LPyramids2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.FOptions.SuspendLayout()
        CType(Me.EnRest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnHold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PBRemovePyramids
        '
        Me.PBRemovePyramids.AccessibleDescription = "Remove Pyramids"
        Me.PBRemovePyramids.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBRemovePyramids.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBRemovePyramids.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBRemovePyramids.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBRemovePyramids.Image = CType(resources.GetObject("PBRemovePyramids.Image"), System.Drawing.Image)
        Me.PBRemovePyramids.Location = New System.Drawing.Point(201, 24)
        Me.PBRemovePyramids.Name = "PBRemovePyramids"
        Me.PBRemovePyramids.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBRemovePyramids.Size = New System.Drawing.Size(63, 39)
        Me.PBRemovePyramids.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.PBRemovePyramids, "Remove pyramid settings for the exercise")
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
        Me.PBPyramids.Location = New System.Drawing.Point(136, 24)
        Me.PBPyramids.Name = "PBPyramids"
        Me.PBPyramids.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPyramids.Size = New System.Drawing.Size(63, 39)
        Me.PBPyramids.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.PBPyramids, "Specify pyramid settings for the exercise")
        Me.PBPyramids.UseVisualStyleBackColor = False
        '
        'PBSave
        '
        Me.PBSave.AccessibleDescription = "Save"
        Me.PBSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBSave.Image = CType(resources.GetObject("PBSave.Image"), System.Drawing.Image)
        Me.PBSave.Location = New System.Drawing.Point(6, 24)
        Me.PBSave.Name = "PBSave"
        Me.PBSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBSave.Size = New System.Drawing.Size(63, 39)
        Me.PBSave.TabIndex = 1
        Me.PBSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBSave, "Save exercise to disk")
        Me.PBSave.UseVisualStyleBackColor = False
        '
        'PBRestore
        '
        Me.PBRestore.AccessibleDescription = "Restore"
        Me.PBRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBRestore.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBRestore.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBRestore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBRestore.Image = CType(resources.GetObject("PBRestore.Image"), System.Drawing.Image)
        Me.PBRestore.Location = New System.Drawing.Point(71, 24)
        Me.PBRestore.Name = "PBRestore"
        Me.PBRestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBRestore.Size = New System.Drawing.Size(63, 39)
        Me.PBRestore.TabIndex = 2
        Me.PBRestore.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBRestore, "Restore exercise from disk")
        Me.PBRestore.UseVisualStyleBackColor = False
        '
        'PBCriteria
        '
        Me.PBCriteria.AccessibleDescription = "Modify Criteria"
        Me.PBCriteria.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCriteria.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCriteria.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCriteria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCriteria.Image = CType(resources.GetObject("PBCriteria.Image"), System.Drawing.Image)
        Me.PBCriteria.Location = New System.Drawing.Point(266, 24)
        Me.PBCriteria.Name = "PBCriteria"
        Me.PBCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCriteria.Size = New System.Drawing.Size(63, 39)
        Me.PBCriteria.TabIndex = 5
        Me.PBCriteria.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBCriteria, "Modify exercise name and search criteria")
        Me.PBCriteria.UseVisualStyleBackColor = False
        '
        'PBModify
        '
        Me.PBModify.AccessibleDescription = "Modify Picture"
        Me.PBModify.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBModify.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBModify.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBModify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBModify.Image = CType(resources.GetObject("PBModify.Image"), System.Drawing.Image)
        Me.PBModify.Location = New System.Drawing.Point(331, 24)
        Me.PBModify.Name = "PBModify"
        Me.PBModify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBModify.Size = New System.Drawing.Size(63, 39)
        Me.PBModify.TabIndex = 6
        Me.PBModify.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBModify, "Modify exercise picture")
        Me.PBModify.UseVisualStyleBackColor = False
        '
        'PBCopy
        '
        Me.PBCopy.AccessibleDescription = "Copy"
        Me.PBCopy.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCopy.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCopy.Image = CType(resources.GetObject("PBCopy.Image"), System.Drawing.Image)
        Me.PBCopy.Location = New System.Drawing.Point(396, 24)
        Me.PBCopy.Name = "PBCopy"
        Me.PBCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCopy.Size = New System.Drawing.Size(63, 39)
        Me.PBCopy.TabIndex = 7
        Me.PBCopy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBCopy, "Copy exercise")
        Me.PBCopy.UseVisualStyleBackColor = False
        '
        'PBDelete
        '
        Me.PBDelete.AccessibleDescription = "Delete"
        Me.PBDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
        Me.PBDelete.Location = New System.Drawing.Point(461, 24)
        Me.PBDelete.Name = "PBDelete"
        Me.PBDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDelete.Size = New System.Drawing.Size(63, 39)
        Me.PBDelete.TabIndex = 8
        Me.PBDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PBDelete, "Delete exercise")
        Me.PBDelete.UseVisualStyleBackColor = False
        '
        'EnUse
        '
        Me.EnUse.AcceptsReturn = True
        Me.EnUse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnUse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnUse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnUse.Location = New System.Drawing.Point(339, 30)
        Me.EnUse.MaxLength = 0
        Me.EnUse.Name = "EnUse"
        Me.EnUse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnUse.Size = New System.Drawing.Size(96, 20)
        Me.EnUse.TabIndex = 2
        '
        'CmRate
        '
        Me.CmRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmRate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmRate.Location = New System.Drawing.Point(512, 100)
        Me.CmRate.Name = "CmRate"
        Me.CmRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmRate.Size = New System.Drawing.Size(117, 22)
        Me.CmRate.TabIndex = 13
        '
        'EnEnglishSpecial
        '
        Me.EnEnglishSpecial.AcceptsReturn = True
        Me.EnEnglishSpecial.AccessibleName = "English Special Instructions"
        Me.EnEnglishSpecial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnEnglishSpecial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnEnglishSpecial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnEnglishSpecial.Location = New System.Drawing.Point(92, 284)
        Me.EnEnglishSpecial.MaxLength = 0
        Me.EnEnglishSpecial.Multiline = True
        Me.EnEnglishSpecial.Name = "EnEnglishSpecial"
        Me.EnEnglishSpecial.ReadOnly = True
        Me.EnEnglishSpecial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnEnglishSpecial.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EnEnglishSpecial.Size = New System.Drawing.Size(632, 25)
        Me.EnEnglishSpecial.TabIndex = 16
        '
        'EnEnglishText
        '
        Me.EnEnglishText.AcceptsReturn = True
        Me.EnEnglishText.AccessibleName = "English Text"
        Me.EnEnglishText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnEnglishText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnEnglishText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnEnglishText.Location = New System.Drawing.Point(288, 136)
        Me.EnEnglishText.MaxLength = 0
        Me.EnEnglishText.Multiline = True
        Me.EnEnglishText.Name = "EnEnglishText"
        Me.EnEnglishText.ReadOnly = True
        Me.EnEnglishText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnEnglishText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EnEnglishText.Size = New System.Drawing.Size(436, 69)
        Me.EnEnglishText.TabIndex = 14
        '
        'CMLanguage
        '
        Me.CMLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMLanguage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMLanguage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMLanguage.Location = New System.Drawing.Point(380, 4)
        Me.CMLanguage.Name = "CMLanguage"
        Me.CMLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMLanguage.Size = New System.Drawing.Size(152, 22)
        Me.CMLanguage.TabIndex = 0
        '
        'CmTimes
        '
        Me.CmTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmTimes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmTimes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmTimes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmTimes.Location = New System.Drawing.Point(412, 340)
        Me.CmTimes.Name = "CmTimes"
        Me.CmTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmTimes.Size = New System.Drawing.Size(197, 23)
        Me.CmTimes.TabIndex = 21
        '
        'FOptions
        '
        Me.FOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FOptions.Controls.Add(Me.PBRemovePyramids)
        Me.FOptions.Controls.Add(Me.PBPyramids)
        Me.FOptions.Controls.Add(Me.PBSave)
        Me.FOptions.Controls.Add(Me.PBRestore)
        Me.FOptions.Controls.Add(Me.PBCriteria)
        Me.FOptions.Controls.Add(Me.PBModify)
        Me.FOptions.Controls.Add(Me.PBCopy)
        Me.FOptions.Controls.Add(Me.PBDelete)
        Me.FOptions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FOptions.Location = New System.Drawing.Point(2, 372)
        Me.FOptions.Name = "FOptions"
        Me.FOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FOptions.Size = New System.Drawing.Size(528, 73)
        Me.FOptions.TabIndex = 22
        Me.FOptions.TabStop = False
        Me.FOptions.Text = "Exercise Options:"
        '
        'CmRepetitions
        '
        Me.CmRepetitions.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmRepetitions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmRepetitions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmRepetitions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmRepetitions.Location = New System.Drawing.Point(284, 340)
        Me.CmRepetitions.Name = "CmRepetitions"
        Me.CmRepetitions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmRepetitions.Size = New System.Drawing.Size(122, 23)
        Me.CmRepetitions.TabIndex = 20
        '
        'CmWeight
        '
        Me.CmWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmWeight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmWeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmWeight.Location = New System.Drawing.Point(436, 29)
        Me.CmWeight.Name = "CmWeight"
        Me.CmWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmWeight.Size = New System.Drawing.Size(162, 22)
        Me.CmWeight.TabIndex = 3
        '
        'CmHold
        '
        Me.CmHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmHold.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmHold.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmHold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmHold.Location = New System.Drawing.Point(480, 76)
        Me.CmHold.Name = "CmHold"
        Me.CmHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmHold.Size = New System.Drawing.Size(120, 22)
        Me.CmHold.TabIndex = 9
        '
        'CmRest
        '
        Me.CmRest.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmRest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmRest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmRest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmRest.Location = New System.Drawing.Point(408, 52)
        Me.CmRest.Name = "CmRest"
        Me.CmRest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmRest.Size = New System.Drawing.Size(99, 22)
        Me.CmRest.TabIndex = 6
        '
        'PBBack
        '
        Me.PBBack.BackColor = System.Drawing.SystemColors.Control
        Me.PBBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBBack.Image = CType(resources.GetObject("PBBack.Image"), System.Drawing.Image)
        Me.PBBack.Location = New System.Drawing.Point(8, 396)
        Me.PBBack.Name = "PBBack"
        Me.PBBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBBack.Size = New System.Drawing.Size(63, 39)
        Me.PBBack.TabIndex = 23
        Me.PBBack.UseVisualStyleBackColor = False
        Me.PBBack.Visible = False
        '
        'CBRate
        '
        Me.CBRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBRate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBRate.ForeColor = System.Drawing.Color.Black
        Me.CBRate.Location = New System.Drawing.Point(288, 100)
        Me.CBRate.Name = "CBRate"
        Me.CBRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBRate.Size = New System.Drawing.Size(67, 22)
        Me.CBRate.TabIndex = 10
        Me.CBRate.Text = "Perform "
        Me.CBRate.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(76, 396)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 24
        Me.PBNext.UseVisualStyleBackColor = False
        Me.PBNext.Visible = False
        '
        'CBUse
        '
        Me.CBUse.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBUse.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBUse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBUse.ForeColor = System.Drawing.Color.Black
        Me.CBUse.Location = New System.Drawing.Point(288, 28)
        Me.CBUse.Name = "CBUse"
        Me.CBUse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBUse.Size = New System.Drawing.Size(50, 21)
        Me.CBUse.TabIndex = 1
        Me.CBUse.Text = "Use"
        Me.CBUse.UseVisualStyleBackColor = False
        '
        'CBHold
        '
        Me.CBHold.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBHold.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBHold.ForeColor = System.Drawing.Color.Black
        Me.CBHold.Location = New System.Drawing.Point(288, 76)
        Me.CBHold.Name = "CBHold"
        Me.CBHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBHold.Size = New System.Drawing.Size(123, 22)
        Me.CBHold.TabIndex = 7
        Me.CBHold.Text = "Hold exercise for"
        Me.CBHold.UseVisualStyleBackColor = False
        '
        'CBRest
        '
        Me.CBRest.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBRest.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBRest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBRest.ForeColor = System.Drawing.Color.Black
        Me.CBRest.Location = New System.Drawing.Point(288, 52)
        Me.CBRest.Name = "CBRest"
        Me.CBRest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBRest.Size = New System.Drawing.Size(50, 22)
        Me.CBRest.TabIndex = 4
        Me.CBRest.Text = "Rest"
        Me.CBRest.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(288, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(74, 18)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "Exercise Text:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(396, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(69, 18)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "rep(s) every"
        '
        'LExerciseNumber
        '
        Me.LExerciseNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LExerciseNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LExerciseNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LExerciseNumber.ForeColor = System.Drawing.Color.Black
        Me.LExerciseNumber.Location = New System.Drawing.Point(635, 6)
        Me.LExerciseNumber.Name = "LExerciseNumber"
        Me.LExerciseNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LExerciseNumber.Size = New System.Drawing.Size(89, 17)
        Me.LExerciseNumber.TabIndex = 36
        Me.LExerciseNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(316, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 20)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Language:"
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(344, 48)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(84, 1)
        Me.Line1.TabIndex = 51
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(512, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(93, 22)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "between sets."
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(156, 344)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(57, 15)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "set(s) of"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(24, 343)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Perform"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 304)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 30)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Special Instructions:"
        '
        'EnRest
        '
        Me.EnRest.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRest.Location = New System.Drawing.Point(342, 54)
        Me.EnRest.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EnRest.Name = "EnRest"
        Me.EnRest.Size = New System.Drawing.Size(50, 21)
        Me.EnRest.TabIndex = 5
        '
        'EnHold
        '
        Me.EnHold.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnHold.Location = New System.Drawing.Point(416, 78)
        Me.EnHold.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EnHold.Name = "EnHold"
        Me.EnHold.Size = New System.Drawing.Size(50, 21)
        Me.EnHold.TabIndex = 8
        '
        'EnRate
        '
        Me.EnRate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRate.Location = New System.Drawing.Point(356, 102)
        Me.EnRate.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EnRate.Name = "EnRate"
        Me.EnRate.Size = New System.Drawing.Size(36, 21)
        Me.EnRate.TabIndex = 11
        '
        'EnRate2
        '
        Me.EnRate2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRate2.Location = New System.Drawing.Point(468, 102)
        Me.EnRate2.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EnRate2.Name = "EnRate2"
        Me.EnRate2.Size = New System.Drawing.Size(42, 21)
        Me.EnRate2.TabIndex = 12
        '
        'EnSets
        '
        Me.EnSets.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnSets.Location = New System.Drawing.Point(92, 340)
        Me.EnSets.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EnSets.Name = "EnSets"
        Me.EnSets.Size = New System.Drawing.Size(60, 21)
        Me.EnSets.TabIndex = 18
        '
        'EnRepetitions
        '
        Me.EnRepetitions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRepetitions.Location = New System.Drawing.Point(218, 340)
        Me.EnRepetitions.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.EnRepetitions.Name = "EnRepetitions"
        Me.EnRepetitions.Size = New System.Drawing.Size(60, 21)
        Me.EnRepetitions.TabIndex = 19
        '
        'LNoPicture
        '
        Me.LNoPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LNoPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.LNoPicture.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNoPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LNoPicture.Location = New System.Drawing.Point(38, 96)
        Me.LNoPicture.Name = "LNoPicture"
        Me.LNoPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LNoPicture.Size = New System.Drawing.Size(221, 36)
        Me.LNoPicture.TabIndex = 58
        Me.LNoPicture.Text = "No Picture Found"
        Me.LNoPicture.Visible = False
        '
        'ExPicture
        '
        Me.ExPicture.AnimateFloater = True
        Me.ExPicture.AnimateRegion = True
        Me.ExPicture.AutoDisposeImages = True
        Me.ExPicture.AutoResetScaleFactor = True
        Me.ExPicture.AutoResetScrollPosition = True
        Me.ExPicture.AutoScroll = True
        Me.ExPicture.BindingData = Nothing
        Me.ExPicture.BindingLoadBitsPerPixel = 24
        Me.ExPicture.BindingRasterCodecs = Nothing
        Me.ExPicture.BindingSaveBitsPerPixel = 24
        Me.ExPicture.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.ExPicture.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ExPicture.DoubleBuffer = True
        Me.ExPicture.EnableScrollingInterface = False
        Me.ExPicture.EnableTimer = False
        Me.ExPicture.FloaterImage = Nothing
        Me.ExPicture.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.ExPicture.FloaterVisible = True
        Me.ExPicture.FrameColor = System.Drawing.Color.Black
        Me.ExPicture.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExPicture.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.ExPicture.FramesIsPartOfImage = True
        Me.ExPicture.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.ExPicture.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.ExPicture.Image = Nothing
        Me.ExPicture.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.ZoomTo
        Me.ExPicture.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.[Set]
        Me.ExPicture.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.ExPicture.Location = New System.Drawing.Point(8, 8)
        RasterMagnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass1.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.BorderWidth = 1
        RasterMagnifyGlass1.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.CrosshairWidth = 1
        RasterMagnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass1.ScaleFactor = 2.0!
        RasterMagnifyGlass1.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.Ellipse
        RasterMagnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me.ExPicture.MagnifyGlass = RasterMagnifyGlass1
        Me.ExPicture.Name = "ExPicture"
        Me.ExPicture.ScaleFactor = 1.0R
        Me.ExPicture.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ExPicture.Size = New System.Drawing.Size(264, 234)
        Me.ExPicture.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.ExPicture.SmallScrollChangeRatio = 20
        Me.ExPicture.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.ExPicture.TabIndex = 59
        Me.ExPicture.Text = "PictureBox1"
        Me.ExPicture.UseDpi = False
        Me.ExPicture.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(533, 396)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 25
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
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
        Me.PBCancel.Location = New System.Drawing.Point(599, 396)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 26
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
        Me.PBHelp.Location = New System.Drawing.Point(665, 396)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 27
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'EnSpecial
        '
        Me.EnSpecial.AcceptsReturn = True
        Me.EnSpecial.AccessibleName = "Special Instructions"
        Me.EnSpecial.ContextMenuDefault = Nothing
        Me.EnSpecial.ContextMenuStripDefault = Nothing
        Me.EnSpecial.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.EnSpecial.GetFocusOnContextMenu = False
        Me.EnSpecial.Location = New System.Drawing.Point(92, 310)
        Me.EnSpecial.Multiline = True
        Me.EnSpecial.Name = "EnSpecial"
        Me.EnSpecial.ShowCutCopyPasteContextMenu = False
        Me.EnSpecial.ShowCutCopyPasteContextMenuStrip = False
        Me.EnSpecial.Size = New System.Drawing.Size(632, 24)
        Me.EnSpecial.TabIndex = 17
        Me.EnSpecial.UnderlineYOffset = 0
        '
        'Spell
        '
        Me.Spell.AddMenuText = "Add"
        Me.Spell.AllowAnyCase = False
        Me.Spell.AllowMixedCase = False
        Me.Spell.CheckAsYouType = True
        Me.Spell.CheckCompoundWords = False
        Me.Spell.ConsiderationRange = 80
        Me.Spell.ContextMenuStripEnabled = True
        Me.Spell.DictFilePath = Nothing
        Me.Spell.FindCapitalizedSuggestions = False
        Me.Spell.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.Spell.IgnoreAllMenuText = "Ignore All"
        Me.Spell.IgnoreCapitalizedWords = False
        Me.Spell.IgnoreURLsAndEmailAddresses = True
        Me.Spell.IgnoreWordsWithDigits = True
        Me.Spell.IgnoreXML = False
        Me.Spell.IncludeUserDictionaryInSuggestions = False
        Me.Spell.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.Spell.LookIntoHyphenatedText = True
        Me.Spell.SeparateHyphenWords = False
        Me.Spell.ShowAddMenuOption = True
        Me.Spell.ShowSuggestionsContextMenu = True
        Me.Spell.ShowSuggestionsWhenTextIsSelected = False
        Me.Spell.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.PhoneticSuggestions
        Me.Spell.SuggestSplitWords = True
        Me.Spell.TextComponent = Nothing
        Me.Spell.UnderlineColor = System.Drawing.Color.Red
        Me.Spell.UnderlineStyle = Keyoti.RapidSpell.UnderlineStyle.Wavy
        Me.Spell.UpdateAllTextBoxes = True
        Me.Spell.UserDictionaryFile = Nothing
        Me.Spell.V2Parser = True
        '
        'EnText
        '
        Me.EnText.AcceptsReturn = True
        Me.EnText.AccessibleName = "Text"
        Me.EnText.ContextMenuDefault = Nothing
        Me.EnText.ContextMenuStripDefault = Nothing
        Me.EnText.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.EnText.GetFocusOnContextMenu = False
        Me.EnText.Location = New System.Drawing.Point(288, 208)
        Me.EnText.Multiline = True
        Me.EnText.Name = "EnText"
        Me.EnText.ShowCutCopyPasteContextMenu = False
        Me.EnText.ShowCutCopyPasteContextMenuStrip = False
        Me.EnText.Size = New System.Drawing.Size(436, 74)
        Me.EnText.TabIndex = 15
        Me.EnText.UnderlineYOffset = 0
        '
        'LPyramids1
        '
        Me.LPyramids1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LPyramids1.Cursor = System.Windows.Forms.Cursors.Default
        Me.LPyramids1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPyramids1.ForeColor = System.Drawing.Color.Black
        Me.LPyramids1.Location = New System.Drawing.Point(85, 343)
        Me.LPyramids1.Name = "LPyramids1"
        Me.LPyramids1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LPyramids1.Size = New System.Drawing.Size(66, 15)
        Me.LPyramids1.TabIndex = 148
        Me.LPyramids1.Text = "Pyramids"
        Me.LPyramids1.Visible = False
        '
        'LPyramids2
        '
        Me.LPyramids2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LPyramids2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LPyramids2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPyramids2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LPyramids2.Location = New System.Drawing.Point(216, 344)
        Me.LPyramids2.Name = "LPyramids2"
        Me.LPyramids2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LPyramids2.Size = New System.Drawing.Size(66, 15)
        Me.LPyramids2.TabIndex = 149
        Me.LPyramids2.Text = "Pyramids"
        Me.LPyramids2.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(359, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 12)
        Me.Label7.TabIndex = 150
        Me.Label7.Text = "*"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(609, 338)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 12)
        Me.Label9.TabIndex = 151
        Me.Label9.Text = "*"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(541, 375)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 12)
        Me.Label10.TabIndex = 152
        Me.Label10.Text = "*"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(553, 373)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 153
        Me.Label11.Text = "= Required"
        '
        'FmView
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(730, 446)
        Me.Controls.Add(Me.FOptions)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.EnText)
        Me.Controls.Add(Me.EnSpecial)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.ExPicture)
        Me.Controls.Add(Me.LNoPicture)
        Me.Controls.Add(Me.EnRepetitions)
        Me.Controls.Add(Me.EnSets)
        Me.Controls.Add(Me.EnRate2)
        Me.Controls.Add(Me.EnRate)
        Me.Controls.Add(Me.EnHold)
        Me.Controls.Add(Me.EnRest)
        Me.Controls.Add(Me.EnUse)
        Me.Controls.Add(Me.CmRate)
        Me.Controls.Add(Me.EnEnglishSpecial)
        Me.Controls.Add(Me.EnEnglishText)
        Me.Controls.Add(Me.CMLanguage)
        Me.Controls.Add(Me.CmTimes)
        Me.Controls.Add(Me.CmRepetitions)
        Me.Controls.Add(Me.CmWeight)
        Me.Controls.Add(Me.CmHold)
        Me.Controls.Add(Me.CmRest)
        Me.Controls.Add(Me.CBRate)
        Me.Controls.Add(Me.CBUse)
        Me.Controls.Add(Me.CBHold)
        Me.Controls.Add(Me.CBRest)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LExerciseNumber)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LPyramids2)
        Me.Controls.Add(Me.LPyramids1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PBBack)
        Me.Controls.Add(Me.PBNext)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(143, 141)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.FOptions.ResumeLayout(False)
        CType(Me.EnRest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnHold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
