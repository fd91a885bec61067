Friend Partial Class FmPECrit
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents PBPromote As System.Windows.Forms.Button
	Public WithEvents PBPromoteTop As System.Windows.Forms.Button
	Public WithEvents EnOffice As System.Windows.Forms.TextBox
    Public WithEvents EnName As System.Windows.Forms.TextBox
    Public WithEvents LOptions As System.Windows.Forms.GroupBox
    Public WithEvents PBNext As System.Windows.Forms.Button
    Public WithEvents LOffice As System.Windows.Forms.Label
    Public WithEvents LNumber As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PBOk As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBSave As System.Windows.Forms.Button
    Public WithEvents PBRestore As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmPECrit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EnOffice = New System.Windows.Forms.TextBox()
        Me.PBPromote = New System.Windows.Forms.Button()
        Me.PBPromoteTop = New System.Windows.Forms.Button()
        Me.EnName = New System.Windows.Forms.TextBox()
        Me.LOptions = New System.Windows.Forms.GroupBox()
        Me.PBRestore = New System.Windows.Forms.Button()
        Me.PBSave = New System.Windows.Forms.Button()
        Me.PBNext = New System.Windows.Forms.Button()
        Me.LOffice = New System.Windows.Forms.Label()
        Me.LNumber = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PBOk = New System.Windows.Forms.Button()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.PBHelp = New System.Windows.Forms.Button()
        Me.LOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnOffice
        '
        Me.EnOffice.AcceptsReturn = True
        Me.EnOffice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnOffice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnOffice.ForeColor = System.Drawing.Color.Black
        Me.EnOffice.Location = New System.Drawing.Point(528, 122)
        Me.EnOffice.MaxLength = 0
        Me.EnOffice.Name = "EnOffice"
        Me.EnOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnOffice.Size = New System.Drawing.Size(123, 22)
        Me.EnOffice.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.EnOffice, "Specify the which office this topic is for (MASTER means all offices)")
        '
        'PBPromote
        '
        Me.PBPromote.BackColor = System.Drawing.SystemColors.Control
        Me.PBPromote.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPromote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPromote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPromote.Location = New System.Drawing.Point(654, 124)
        Me.PBPromote.Name = "PBPromote"
        Me.PBPromote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPromote.Size = New System.Drawing.Size(19, 19)
        Me.PBPromote.TabIndex = 32
        Me.PBPromote.Text = "P"
        Me.PBPromote.UseVisualStyleBackColor = False
        '
        'PBPromoteTop
        '
        Me.PBPromoteTop.BackColor = System.Drawing.SystemColors.Control
        Me.PBPromoteTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPromoteTop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPromoteTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPromoteTop.Location = New System.Drawing.Point(678, 124)
        Me.PBPromoteTop.Name = "PBPromoteTop"
        Me.PBPromoteTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPromoteTop.Size = New System.Drawing.Size(25, 19)
        Me.PBPromoteTop.TabIndex = 31
        Me.PBPromoteTop.Text = "PT"
        Me.PBPromoteTop.UseVisualStyleBackColor = False
        '
        'EnName
        '
        Me.EnName.AcceptsReturn = True
        Me.EnName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnName.ForeColor = System.Drawing.Color.Black
        Me.EnName.Location = New System.Drawing.Point(140, 20)
        Me.EnName.MaxLength = 50
        Me.EnName.Name = "EnName"
        Me.EnName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnName.Size = New System.Drawing.Size(566, 22)
        Me.EnName.TabIndex = 0
        '
        'LOptions
        '
        Me.LOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LOptions.Controls.Add(Me.PBRestore)
        Me.LOptions.Controls.Add(Me.PBSave)
        Me.LOptions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LOptions.Location = New System.Drawing.Point(4, 124)
        Me.LOptions.Name = "LOptions"
        Me.LOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LOptions.Size = New System.Drawing.Size(169, 65)
        Me.LOptions.TabIndex = 25
        Me.LOptions.TabStop = False
        Me.LOptions.Text = "Criteria Options:"
        '
        'PBRestore
        '
        Me.PBRestore.AccessibleDescription = "Restore"
        Me.PBRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBRestore.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBRestore.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBRestore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBRestore.Image = CType(resources.GetObject("PBRestore.Image"), System.Drawing.Image)
        Me.PBRestore.Location = New System.Drawing.Point(88, 20)
        Me.PBRestore.Name = "PBRestore"
        Me.PBRestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBRestore.Size = New System.Drawing.Size(63, 39)
        Me.PBRestore.TabIndex = 2
        Me.PBRestore.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBRestore.UseVisualStyleBackColor = False
        '
        'PBSave
        '
        Me.PBSave.AccessibleDescription = "Save"
        Me.PBSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBSave.Image = CType(resources.GetObject("PBSave.Image"), System.Drawing.Image)
        Me.PBSave.Location = New System.Drawing.Point(12, 20)
        Me.PBSave.Name = "PBSave"
        Me.PBSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBSave.Size = New System.Drawing.Size(63, 39)
        Me.PBSave.TabIndex = 1
        Me.PBSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBSave.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(44, 144)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 26
        Me.PBNext.UseVisualStyleBackColor = False
        '
        'LOffice
        '
        Me.LOffice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LOffice.Cursor = System.Windows.Forms.Cursors.Default
        Me.LOffice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LOffice.ForeColor = System.Drawing.Color.Black
        Me.LOffice.Location = New System.Drawing.Point(434, 124)
        Me.LOffice.Name = "LOffice"
        Me.LOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LOffice.Size = New System.Drawing.Size(93, 18)
        Me.LOffice.TabIndex = 29
        Me.LOffice.Text = "Office Code:"
        Me.LOffice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LNumber
        '
        Me.LNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LNumber.Location = New System.Drawing.Point(512, 0)
        Me.LNumber.Name = "LNumber"
        Me.LNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LNumber.Size = New System.Drawing.Size(193, 19)
        Me.LNumber.TabIndex = 28
        Me.LNumber.Text = "#"
        Me.LNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(129, 33)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Education Topic Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(500, 152)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 3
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
        Me.PBCancel.Location = New System.Drawing.Point(570, 152)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 4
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
        Me.PBHelp.Location = New System.Drawing.Point(640, 152)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 5
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'FmPECrit
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(708, 194)
        Me.ControlBox = False
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.PBPromote)
        Me.Controls.Add(Me.PBPromoteTop)
        Me.Controls.Add(Me.EnOffice)
        Me.Controls.Add(Me.EnName)
        Me.Controls.Add(Me.PBNext)
        Me.Controls.Add(Me.LOffice)
        Me.Controls.Add(Me.LNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LOptions)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmPECrit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Education Topic Criteria"
        Me.LOptions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
