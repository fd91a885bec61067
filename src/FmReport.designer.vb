<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmReport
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
	Public WithEvents CBThumbnail As System.Windows.Forms.CheckBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents PBHelp As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Public WithEvents PBView As System.Windows.Forms.Button
	Public WithEvents PBPrint As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmReport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CBThumbnail = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBView = New System.Windows.Forms.Button
        Me.PBPrint = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CBThumbnail
        '
        Me.CBThumbnail.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBThumbnail.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBThumbnail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBThumbnail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CBThumbnail.Location = New System.Drawing.Point(120, 190)
        Me.CBThumbnail.Name = "CBThumbnail"
        Me.CBThumbnail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBThumbnail.Size = New System.Drawing.Size(165, 17)
        Me.CBThumbnail.TabIndex = 0
        Me.CBThumbnail.Text = "Print Thumbnail Pictures"
        Me.ToolTip1.SetToolTip(Me.CBThumbnail, "When selected just thumbnail pictures are printed by catagory for each exercise, " & _
                "otherwise a list of exercise names will be printed")
        Me.CBThumbnail.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(109, 17)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Choose Print Criteria:"
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(269, 212)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 4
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
        Me.PBCancel.Location = New System.Drawing.Point(203, 212)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBView
        '
        Me.PBView.AccessibleDescription = "Print Preview"
        Me.PBView.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBView.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBView.Image = CType(resources.GetObject("PBView.Image"), System.Drawing.Image)
        Me.PBView.Location = New System.Drawing.Point(137, 212)
        Me.PBView.Name = "PBView"
        Me.PBView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBView.Size = New System.Drawing.Size(63, 39)
        Me.PBView.TabIndex = 2
        Me.PBView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBView.UseVisualStyleBackColor = False
        '
        'PBPrint
        '
        Me.PBPrint.AccessibleDescription = "Print"
        Me.PBPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPrint.Image = CType(resources.GetObject("PBPrint.Image"), System.Drawing.Image)
        Me.PBPrint.Location = New System.Drawing.Point(71, 212)
        Me.PBPrint.Name = "PBPrint"
        Me.PBPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrint.Size = New System.Drawing.Size(63, 39)
        Me.PBPrint.TabIndex = 1
        Me.PBPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBPrint.UseVisualStyleBackColor = False
        '
        'FmReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(402, 254)
        Me.Controls.Add(Me.CBThumbnail)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBView)
        Me.Controls.Add(Me.PBPrint)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
