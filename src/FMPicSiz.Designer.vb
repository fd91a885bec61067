<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMPicSiz
#Region "Windows Form Designer generated code "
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
	Public WithEvents RBNoStretch As System.Windows.Forms.RadioButton
	Public WithEvents RBStretch As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents RBSquare As System.Windows.Forms.RadioButton
	Public WithEvents RBHorizontal As System.Windows.Forms.RadioButton
	Public WithEvents RBVertical As System.Windows.Forms.RadioButton
	Public WithEvents SSFrame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMPicSiz))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RBNoStretch = New System.Windows.Forms.RadioButton
        Me.RBStretch = New System.Windows.Forms.RadioButton
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.SSFrame1 = New System.Windows.Forms.GroupBox
        Me.RBSquare = New System.Windows.Forms.RadioButton
        Me.RBHorizontal = New System.Windows.Forms.RadioButton
        Me.RBVertical = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.SSFrame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RBNoStretch
        '
        Me.RBNoStretch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBNoStretch.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBNoStretch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBNoStretch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBNoStretch.Location = New System.Drawing.Point(8, 36)
        Me.RBNoStretch.Name = "RBNoStretch"
        Me.RBNoStretch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBNoStretch.Size = New System.Drawing.Size(117, 17)
        Me.RBNoStretch.TabIndex = 4
        Me.RBNoStretch.TabStop = True
        Me.RBNoStretch.Text = "Do Not Stretch"
        Me.ToolTip1.SetToolTip(Me.RBNoStretch, "Will size the picture so it fits in shape")
        Me.RBNoStretch.UseVisualStyleBackColor = False
        '
        'RBStretch
        '
        Me.RBStretch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBStretch.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBStretch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBStretch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBStretch.Location = New System.Drawing.Point(8, 16)
        Me.RBStretch.Name = "RBStretch"
        Me.RBStretch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBStretch.Size = New System.Drawing.Size(117, 17)
        Me.RBStretch.TabIndex = 3
        Me.RBStretch.TabStop = True
        Me.RBStretch.Text = "Stretch"
        Me.ToolTip1.SetToolTip(Me.RBStretch, "Will distort the picture to make it fit in to the shape")
        Me.RBStretch.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame1.Controls.Add(Me.RBNoStretch)
        Me.Frame1.Controls.Add(Me.RBStretch)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(208, 124)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(133, 61)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Stretch Options:"
        '
        'SSFrame1
        '
        Me.SSFrame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SSFrame1.Controls.Add(Me.RBSquare)
        Me.SSFrame1.Controls.Add(Me.RBHorizontal)
        Me.SSFrame1.Controls.Add(Me.RBVertical)
        Me.SSFrame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSFrame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SSFrame1.Location = New System.Drawing.Point(66, 124)
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSFrame1.Size = New System.Drawing.Size(118, 81)
        Me.SSFrame1.TabIndex = 8
        Me.SSFrame1.TabStop = False
        Me.SSFrame1.Text = "Picture Orientation:"
        '
        'RBSquare
        '
        Me.RBSquare.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBSquare.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBSquare.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBSquare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBSquare.Location = New System.Drawing.Point(12, 16)
        Me.RBSquare.Name = "RBSquare"
        Me.RBSquare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBSquare.Size = New System.Drawing.Size(61, 17)
        Me.RBSquare.TabIndex = 0
        Me.RBSquare.TabStop = True
        Me.RBSquare.Text = "Square"
        Me.RBSquare.UseVisualStyleBackColor = False
        '
        'RBHorizontal
        '
        Me.RBHorizontal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBHorizontal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBHorizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBHorizontal.Location = New System.Drawing.Point(12, 56)
        Me.RBHorizontal.Name = "RBHorizontal"
        Me.RBHorizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBHorizontal.Size = New System.Drawing.Size(69, 17)
        Me.RBHorizontal.TabIndex = 2
        Me.RBHorizontal.TabStop = True
        Me.RBHorizontal.Text = "Horizontal"
        Me.RBHorizontal.UseVisualStyleBackColor = False
        '
        'RBVertical
        '
        Me.RBVertical.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBVertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBVertical.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBVertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBVertical.Location = New System.Drawing.Point(12, 36)
        Me.RBVertical.Name = "RBVertical"
        Me.RBVertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBVertical.Size = New System.Drawing.Size(61, 17)
        Me.RBVertical.TabIndex = 1
        Me.RBVertical.TabStop = True
        Me.RBVertical.Text = "Vertical"
        Me.RBVertical.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(433, 113)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(258, 216)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 7
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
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
        Me.PBCancel.Location = New System.Drawing.Point(189, 216)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 6
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(120, 216)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 5
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'FMPicSiz
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(440, 258)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.SSFrame1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(163, 127)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMPicSiz"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Picture Size"
        Me.Frame1.ResumeLayout(False)
        Me.SSFrame1.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBOk As System.Windows.Forms.Button
#End Region 
End Class
