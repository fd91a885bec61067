<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmCriteria
#Region "Windows Form Designer generated code"
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents PBHelp As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Public WithEvents PBOK As System.Windows.Forms.Button
	Public WithEvents EnCommon As System.Windows.Forms.TextBox
	Public WithEvents PBPromoteTop As System.Windows.Forms.Button
	Public WithEvents PBPromote As System.Windows.Forms.Button
	Public WithEvents LBMuscles As System.Windows.Forms.CheckedListBox
	Public WithEvents EnOffice As System.Windows.Forms.TextBox
	Public WithEvents EnName As System.Windows.Forms.TextBox
	Public WithEvents PBRestore As System.Windows.Forms.Button
	Public WithEvents PBSave As System.Windows.Forms.Button
	Public WithEvents GOptions As System.Windows.Forms.GroupBox
	Public WithEvents CBBoth As System.Windows.Forms.CheckBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents LOffice As System.Windows.Forms.Label
	Public WithEvents LExerciseNumber As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents LBCustom As System.Windows.Forms.CheckedListBox
	Friend WithEvents PBDelete As System.Windows.Forms.Button
	Friend WithEvents PBAdd As System.Windows.Forms.Button
	Public WithEvents PBNext As System.Windows.Forms.Button
	Public WithEvents PBBack As System.Windows.Forms.Button
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents EnMod As System.Windows.Forms.TextBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmCriteria))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.EnOffice = New System.Windows.Forms.TextBox
		Me.CBBoth = New System.Windows.Forms.CheckBox
		Me.PBHelp = New System.Windows.Forms.Button
		Me.PBCancel = New System.Windows.Forms.Button
		Me.PBOK = New System.Windows.Forms.Button
		Me.EnCommon = New System.Windows.Forms.TextBox
		Me.PBPromoteTop = New System.Windows.Forms.Button
		Me.PBPromote = New System.Windows.Forms.Button
		Me.LBMuscles = New System.Windows.Forms.CheckedListBox
		Me.EnName = New System.Windows.Forms.TextBox
		Me.GOptions = New System.Windows.Forms.GroupBox
		Me.PBRestore = New System.Windows.Forms.Button
		Me.PBSave = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.LOffice = New System.Windows.Forms.Label
		Me.LExerciseNumber = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.LBCustom = New System.Windows.Forms.CheckedListBox
		Me.PBDelete = New System.Windows.Forms.Button
		Me.PBAdd = New System.Windows.Forms.Button
		Me.PBNext = New System.Windows.Forms.Button
		Me.PBBack = New System.Windows.Forms.Button
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.EnMod = New System.Windows.Forms.TextBox
		Me.Button1 = New System.Windows.Forms.Button
		Me.GOptions.SuspendLayout()
		Me.SuspendLayout()
		'
		'EnOffice
		'
		Me.EnOffice.AcceptsReturn = True
		Me.EnOffice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.EnOffice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.EnOffice.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.EnOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnOffice.ForeColor = System.Drawing.SystemColors.WindowText
		Me.EnOffice.Location = New System.Drawing.Point(340, 478)
		Me.EnOffice.MaxLength = 0
		Me.EnOffice.Name = "EnOffice"
		Me.EnOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EnOffice.Size = New System.Drawing.Size(115, 22)
		Me.EnOffice.TabIndex = 102
		Me.ToolTip1.SetToolTip(Me.EnOffice, "Specify the which office this exercise is for (MASTER means all offices)")
		'
		'CBBoth
		'
		Me.CBBoth.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBBoth.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBBoth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBBoth.ForeColor = System.Drawing.Color.Black
		Me.CBBoth.Location = New System.Drawing.Point(229, 54)
		Me.CBBoth.Name = "CBBoth"
		Me.CBBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBBoth.Size = New System.Drawing.Size(176, 17)
		Me.CBBoth.TabIndex = 2
		Me.CBBoth.Text = "Both Specialized && Regular"
		Me.ToolTip1.SetToolTip(Me.CBBoth, "When selected an exercise may be found with either Body Area OR Specialized crite" & _
        "ria.  When not selected the Specialized catagory must be specified while searchi" & _
        "ng.")
		Me.CBBoth.UseVisualStyleBackColor = False
		'
		'PBHelp
		'
		Me.PBHelp.AccessibleDescription = "Help"
		Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
		Me.PBHelp.Location = New System.Drawing.Point(720, 466)
		Me.PBHelp.Name = "PBHelp"
		Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBHelp.Size = New System.Drawing.Size(63, 39)
		Me.PBHelp.TabIndex = 509
		Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBHelp.UseVisualStyleBackColor = False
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
		Me.PBCancel.Location = New System.Drawing.Point(655, 466)
		Me.PBCancel.Name = "PBCancel"
		Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBCancel.Size = New System.Drawing.Size(63, 39)
		Me.PBCancel.TabIndex = 508
		Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBCancel.UseVisualStyleBackColor = False
		'
		'PBOK
		'
		Me.PBOK.AccessibleDescription = "Ok"
		Me.PBOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBOK.Image = CType(resources.GetObject("PBOK.Image"), System.Drawing.Image)
		Me.PBOK.Location = New System.Drawing.Point(591, 466)
		Me.PBOK.Name = "PBOK"
		Me.PBOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBOK.Size = New System.Drawing.Size(63, 39)
		Me.PBOK.TabIndex = 507
		Me.PBOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBOK.UseVisualStyleBackColor = False
		'
		'EnCommon
		'
		Me.EnCommon.AcceptsReturn = True
		Me.EnCommon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.EnCommon.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.EnCommon.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnCommon.ForeColor = System.Drawing.Color.Black
		Me.EnCommon.Location = New System.Drawing.Point(128, 31)
		Me.EnCommon.MaxLength = 0
		Me.EnCommon.Name = "EnCommon"
		Me.EnCommon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EnCommon.Size = New System.Drawing.Size(493, 22)
		Me.EnCommon.TabIndex = 1
		'
		'PBPromoteTop
		'
		Me.PBPromoteTop.BackColor = System.Drawing.SystemColors.Control
		Me.PBPromoteTop.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBPromoteTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBPromoteTop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBPromoteTop.Location = New System.Drawing.Point(482, 480)
		Me.PBPromoteTop.Name = "PBPromoteTop"
		Me.PBPromoteTop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBPromoteTop.Size = New System.Drawing.Size(25, 19)
		Me.PBPromoteTop.TabIndex = 104
		Me.PBPromoteTop.Text = "PT"
		Me.PBPromoteTop.UseVisualStyleBackColor = False
		'
		'PBPromote
		'
		Me.PBPromote.BackColor = System.Drawing.SystemColors.Control
		Me.PBPromote.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBPromote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBPromote.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBPromote.Location = New System.Drawing.Point(458, 480)
		Me.PBPromote.Name = "PBPromote"
		Me.PBPromote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBPromote.Size = New System.Drawing.Size(19, 19)
		Me.PBPromote.TabIndex = 103
		Me.PBPromote.Text = "P"
		Me.PBPromote.UseVisualStyleBackColor = False
		'
		'LBMuscles
		'
		Me.LBMuscles.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBMuscles.CheckOnClick = True
		Me.LBMuscles.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBMuscles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LBMuscles.ForeColor = System.Drawing.Color.Black
		Me.LBMuscles.IntegralHeight = False
		Me.LBMuscles.Location = New System.Drawing.Point(647, 75)
		Me.LBMuscles.Name = "LBMuscles"
		Me.LBMuscles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBMuscles.Size = New System.Drawing.Size(136, 179)
		Me.LBMuscles.TabIndex = 500
		'
		'EnName
		'
		Me.EnName.AcceptsReturn = True
		Me.EnName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.EnName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.EnName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.EnName.ForeColor = System.Drawing.Color.Black
		Me.EnName.Location = New System.Drawing.Point(128, 2)
		Me.EnName.MaxLength = 0
		Me.EnName.Name = "EnName"
		Me.EnName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.EnName.Size = New System.Drawing.Size(493, 22)
		Me.EnName.TabIndex = 0
		'
		'GOptions
		'
		Me.GOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GOptions.Controls.Add(Me.PBRestore)
		Me.GOptions.Controls.Add(Me.PBSave)
		Me.GOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GOptions.ForeColor = System.Drawing.Color.Black
		Me.GOptions.Location = New System.Drawing.Point(170, 442)
		Me.GOptions.Name = "GOptions"
		Me.GOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GOptions.Size = New System.Drawing.Size(148, 60)
		Me.GOptions.TabIndex = 504
		Me.GOptions.TabStop = False
		Me.GOptions.Text = "Criteria Options:"
		'
		'PBRestore
		'
		Me.PBRestore.AccessibleDescription = "Restore"
		Me.PBRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBRestore.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBRestore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBRestore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBRestore.Image = CType(resources.GetObject("PBRestore.Image"), System.Drawing.Image)
		Me.PBRestore.Location = New System.Drawing.Point(77, 17)
		Me.PBRestore.Name = "PBRestore"
		Me.PBRestore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBRestore.Size = New System.Drawing.Size(63, 39)
		Me.PBRestore.TabIndex = 506
		Me.PBRestore.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBRestore.UseVisualStyleBackColor = False
		'
		'PBSave
		'
		Me.PBSave.AccessibleDescription = "Save"
		Me.PBSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBSave.Image = CType(resources.GetObject("PBSave.Image"), System.Drawing.Image)
		Me.PBSave.Location = New System.Drawing.Point(8, 17)
		Me.PBSave.Name = "PBSave"
		Me.PBSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBSave.Size = New System.Drawing.Size(63, 39)
		Me.PBSave.TabIndex = 505
		Me.PBSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBSave.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.Black
		Me.Label3.Location = New System.Drawing.Point(8, 35)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(117, 17)
		Me.Label3.TabIndex = 121
		Me.Label3.Text = "Common Name:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.Color.Black
		Me.Label5.Location = New System.Drawing.Point(647, 58)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(98, 17)
		Me.Label5.TabIndex = 120
		Me.Label5.Text = "Muscles:"
		'
		'LOffice
		'
		Me.LOffice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LOffice.Cursor = System.Windows.Forms.Cursors.Default
		Me.LOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LOffice.ForeColor = System.Drawing.Color.Black
		Me.LOffice.Location = New System.Drawing.Point(340, 456)
		Me.LOffice.Name = "LOffice"
		Me.LOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LOffice.Size = New System.Drawing.Size(90, 18)
		Me.LOffice.TabIndex = 119
		Me.LOffice.Text = "Office Code:"
		'
		'LExerciseNumber
		'
		Me.LExerciseNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LExerciseNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.LExerciseNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LExerciseNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LExerciseNumber.Location = New System.Drawing.Point(636, 5)
		Me.LExerciseNumber.Name = "LExerciseNumber"
		Me.LExerciseNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LExerciseNumber.Size = New System.Drawing.Size(146, 17)
		Me.LExerciseNumber.TabIndex = 118
		Me.LExerciseNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(8, 54)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(113, 17)
		Me.Label2.TabIndex = 114
		Me.Label2.Text = "Search Criteria:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(8, 6)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(117, 17)
		Me.Label1.TabIndex = 113
		Me.Label1.Text = "Exercise Name:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.Black
		Me.Label4.Location = New System.Drawing.Point(4, 364)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(158, 13)
		Me.Label4.TabIndex = 125
		Me.Label4.Text = "Custom Search Criteria:"
		'
		'LBCustom
		'
		Me.LBCustom.CheckOnClick = True
		Me.LBCustom.Location = New System.Drawing.Point(4, 378)
		Me.LBCustom.Name = "LBCustom"
		Me.LBCustom.Size = New System.Drawing.Size(162, 94)
		Me.LBCustom.TabIndex = 501
		'
		'PBDelete
		'
		Me.PBDelete.AccessibleDescription = "Delete"
		Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
		Me.PBDelete.Location = New System.Drawing.Point(96, 479)
		Me.PBDelete.Name = "PBDelete"
		Me.PBDelete.Size = New System.Drawing.Size(60, 26)
		Me.PBDelete.TabIndex = 503
		'
		'PBAdd
		'
		Me.PBAdd.AccessibleDescription = "Add"
		Me.PBAdd.Image = CType(resources.GetObject("PBAdd.Image"), System.Drawing.Image)
		Me.PBAdd.Location = New System.Drawing.Point(22, 479)
		Me.PBAdd.Name = "PBAdd"
		Me.PBAdd.Size = New System.Drawing.Size(60, 26)
		Me.PBAdd.TabIndex = 502
		'
		'PBNext
		'
		Me.PBNext.BackColor = System.Drawing.SystemColors.Control
		Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
		Me.PBNext.Location = New System.Drawing.Point(247, 457)
		Me.PBNext.Name = "PBNext"
		Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBNext.Size = New System.Drawing.Size(63, 39)
		Me.PBNext.TabIndex = 13
		Me.PBNext.UseVisualStyleBackColor = False
		'
		'PBBack
		'
		Me.PBBack.BackColor = System.Drawing.SystemColors.Control
		Me.PBBack.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBBack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBBack.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBBack.Image = CType(resources.GetObject("PBBack.Image"), System.Drawing.Image)
		Me.PBBack.Location = New System.Drawing.Point(172, 457)
		Me.PBBack.Name = "PBBack"
		Me.PBBack.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBBack.Size = New System.Drawing.Size(63, 39)
		Me.PBBack.TabIndex = 12
		Me.PBBack.UseVisualStyleBackColor = False
		'
		'Label11
		'
		Me.Label11.ForeColor = System.Drawing.Color.Black
		Me.Label11.Location = New System.Drawing.Point(196, 426)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(96, 16)
		Me.Label11.TabIndex = 511
		Me.Label11.Text = "= Required"
		'
		'Label10
		'
		Me.Label10.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.Color.Red
		Me.Label10.Location = New System.Drawing.Point(184, 428)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(12, 12)
		Me.Label10.TabIndex = 510
		Me.Label10.Text = "*"
		'
		'Label6
		'
		Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.Color.Red
		Me.Label6.Location = New System.Drawing.Point(622, 2)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(12, 12)
		Me.Label6.TabIndex = 512
		Me.Label6.Text = "*"
		'
		'Label7
		'
		Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.Color.Red
		Me.Label7.Location = New System.Drawing.Point(622, 32)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(12, 12)
		Me.Label7.TabIndex = 513
		Me.Label7.Text = "*"
		'
		'EnMod
		'
		Me.EnMod.Location = New System.Drawing.Point(520, 474)
		Me.EnMod.Name = "EnMod"
		Me.EnMod.Size = New System.Drawing.Size(26, 20)
		Me.EnMod.TabIndex = 514
		Me.EnMod.Visible = False
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(552, 470)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(36, 28)
		Me.Button1.TabIndex = 515
		Me.Button1.Text = "Mod"
		Me.Button1.Visible = False
		'
		'FmCriteria
		'
		Me.AcceptButton = Me.PBOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CancelButton = Me.PBCancel
		Me.ClientSize = New System.Drawing.Size(786, 508)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.EnMod)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.GOptions)
		Me.Controls.Add(Me.PBNext)
		Me.Controls.Add(Me.PBBack)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.LBCustom)
		Me.Controls.Add(Me.PBDelete)
		Me.Controls.Add(Me.PBAdd)
		Me.Controls.Add(Me.PBHelp)
		Me.Controls.Add(Me.PBCancel)
		Me.Controls.Add(Me.PBOK)
		Me.Controls.Add(Me.EnCommon)
		Me.Controls.Add(Me.PBPromoteTop)
		Me.Controls.Add(Me.PBPromote)
		Me.Controls.Add(Me.LBMuscles)
		Me.Controls.Add(Me.EnOffice)
		Me.Controls.Add(Me.EnName)
		Me.Controls.Add(Me.CBBoth)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.LOffice)
		Me.Controls.Add(Me.LExerciseNumber)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FmCriteria"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Exercise Criteria"
		Me.GOptions.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
