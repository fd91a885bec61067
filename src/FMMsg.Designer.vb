Partial Class FmMsg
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
	Public WithEvents CmUse As System.Windows.Forms.ComboBox
	Public WithEvents LUse As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents LDescription As System.Windows.Forms.Label
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Public WithEvents PBHelp As System.Windows.Forms.Button
	Friend WithEvents EnUse As System.Windows.Forms.NumericUpDown
	Friend WithEvents PBOk As System.Windows.Forms.Button
    Friend WithEvents PBAll As System.Windows.Forms.Button
    Friend WithEvents GTheraband As System.Windows.Forms.GroupBox
    Friend WithEvents RBTheraband As System.Windows.Forms.RadioButton
    Friend WithEvents RBTheratube As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmMsg))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmUse = New System.Windows.Forms.ComboBox
        Me.LUse = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LDescription = New System.Windows.Forms.Label
        Me.PBOk = New System.Windows.Forms.Button
        Me.PBAll = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBHelp = New System.Windows.Forms.Button
        Me.EnUse = New System.Windows.Forms.NumericUpDown
        Me.GTheraband = New System.Windows.Forms.GroupBox
        Me.RBTheratube = New System.Windows.Forms.RadioButton
        Me.RBTheraband = New System.Windows.Forms.RadioButton
        CType(Me.EnUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GTheraband.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmUse
        '
        Me.CmUse.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmUse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmUse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CmUse.Location = New System.Drawing.Point(42, 52)
        Me.CmUse.Name = "CmUse"
        Me.CmUse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmUse.Size = New System.Drawing.Size(157, 24)
        Me.CmUse.TabIndex = 1
        '
        'LUse
        '
        Me.LUse.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LUse.Cursor = System.Windows.Forms.Cursors.Default
        Me.LUse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LUse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LUse.Location = New System.Drawing.Point(208, 54)
        Me.LUse.Name = "LUse"
        Me.LUse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LUse.Size = New System.Drawing.Size(201, 19)
        Me.LUse.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(6, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(31, 25)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Use"
        '
        'LDescription
        '
        Me.LDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDescription.ForeColor = System.Drawing.Color.Black
        Me.LDescription.Location = New System.Drawing.Point(18, 6)
        Me.LDescription.Name = "LDescription"
        Me.LDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LDescription.Size = New System.Drawing.Size(500, 37)
        Me.LDescription.TabIndex = 6
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(81, 84)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 2
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'PBAll
        '
        Me.PBAll.AccessibleDescription = "All"
        Me.PBAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBAll.Image = CType(resources.GetObject("PBAll.Image"), System.Drawing.Image)
        Me.PBAll.Location = New System.Drawing.Point(184, 84)
        Me.PBAll.Name = "PBAll"
        Me.PBAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBAll.Size = New System.Drawing.Size(63, 39)
        Me.PBAll.TabIndex = 3
        Me.PBAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBAll.UseVisualStyleBackColor = False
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
        Me.PBCancel.Location = New System.Drawing.Point(287, 84)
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
        Me.PBHelp.Location = New System.Drawing.Point(390, 84)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 5
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'EnUse
        '
        Me.EnUse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnUse.Location = New System.Drawing.Point(43, 54)
        Me.EnUse.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.EnUse.Name = "EnUse"
        Me.EnUse.Size = New System.Drawing.Size(156, 22)
        Me.EnUse.TabIndex = 0
        '
        'GTheraband
        '
        Me.GTheraband.Controls.Add(Me.RBTheratube)
        Me.GTheraband.Controls.Add(Me.RBTheraband)
        Me.GTheraband.Location = New System.Drawing.Point(202, 43)
        Me.GTheraband.Name = "GTheraband"
        Me.GTheraband.Size = New System.Drawing.Size(316, 38)
        Me.GTheraband.TabIndex = 9
        Me.GTheraband.TabStop = False
        Me.GTheraband.Text = "Elastic Type:"
        Me.GTheraband.Visible = False
        '
        'RBTheratube
        '
        Me.RBTheratube.Location = New System.Drawing.Point(176, 14)
        Me.RBTheratube.Name = "RBTheratube"
        Me.RBTheratube.Size = New System.Drawing.Size(135, 20)
        Me.RBTheratube.TabIndex = 1
        Me.RBTheratube.Text = "Thera-Band® Tubing"
        '
        'RBTheraband
        '
        Me.RBTheraband.Checked = True
        Me.RBTheraband.Location = New System.Drawing.Point(6, 16)
        Me.RBTheraband.Name = "RBTheraband"
        Me.RBTheraband.Size = New System.Drawing.Size(166, 18)
        Me.RBTheraband.TabIndex = 0
        Me.RBTheraband.TabStop = True
        Me.RBTheraband.Text = "Thera-Band® Elastic Band"
        '
        'FmMsg
        '
        Me.AcceptButton = Me.PBAll
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(534, 128)
        Me.ControlBox = False
        Me.Controls.Add(Me.GTheraband)
        Me.Controls.Add(Me.EnUse)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBAll)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.LUse)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LDescription)
        Me.Controls.Add(Me.CmUse)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(482, 421)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmMsg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Use Information for the Exercise:"
        CType(Me.EnUse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GTheraband.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
