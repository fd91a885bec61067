<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmWMsg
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
	Public WithEvents PBPrev As System.Windows.Forms.Button
	Public WithEvents PBNext As System.Windows.Forms.Button
	Public WithEvents CBNoMsg As System.Windows.Forms.CheckBox
	Public WithEvents LDescription As System.Windows.Forms.Label
	Friend WithEvents LLink As System.Windows.Forms.LinkLabel
	Public WithEvents PBOk As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmWMsg))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.PBPrev = New System.Windows.Forms.Button
		Me.PBNext = New System.Windows.Forms.Button
		Me.CBNoMsg = New System.Windows.Forms.CheckBox
		Me.LDescription = New System.Windows.Forms.Label
		Me.PBOk = New System.Windows.Forms.Button
		Me.LLink = New System.Windows.Forms.LinkLabel
		Me.SuspendLayout()
		Me.PBPrev.AccessibleDescription = "Back"
		Me.PBPrev.BackColor = System.Drawing.SystemColors.Control
		Me.PBPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBPrev.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBPrev.Image = CType(resources.GetObject("PBPrev.Image"), System.Drawing.Image)
		Me.PBPrev.Location = New System.Drawing.Point(308, 256)
		Me.PBPrev.Name = "PBPrev"
		Me.PBPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBPrev.Size = New System.Drawing.Size(70, 20)
		Me.PBPrev.TabIndex = 2
		Me.PBPrev.UseVisualStyleBackColor = False
		Me.PBNext.AccessibleDescription = "Next"
		Me.PBNext.BackColor = System.Drawing.SystemColors.Control
		Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBNext.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
		Me.PBNext.Location = New System.Drawing.Point(383, 256)
		Me.PBNext.Name = "PBNext"
		Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBNext.Size = New System.Drawing.Size(70, 20)
		Me.PBNext.TabIndex = 3
		Me.PBNext.UseVisualStyleBackColor = False
		Me.CBNoMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.CBNoMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.CBNoMsg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CBNoMsg.ForeColor = System.Drawing.Color.Black
		Me.CBNoMsg.Location = New System.Drawing.Point(100, 206)
		Me.CBNoMsg.Name = "CBNoMsg"
		Me.CBNoMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CBNoMsg.Size = New System.Drawing.Size(346, 21)
		Me.CBNoMsg.TabIndex = 0
		Me.CBNoMsg.Text = "Don't Show This Message Again."
		Me.CBNoMsg.UseVisualStyleBackColor = False
		Me.LDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.LDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LDescription.ForeColor = System.Drawing.Color.Black
		Me.LDescription.Location = New System.Drawing.Point(4, 4)
		Me.LDescription.Name = "LDescription"
		Me.LDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LDescription.Size = New System.Drawing.Size(449, 199)
		Me.LDescription.TabIndex = 1
		Me.PBOk.AccessibleDescription = "Ok"
		Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
		Me.PBOk.Location = New System.Drawing.Point(198, 234)
		Me.PBOk.Name = "PBOk"
		Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBOk.Size = New System.Drawing.Size(63, 39)
		Me.PBOk.TabIndex = 1
		Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBOk.UseVisualStyleBackColor = False
		Me.LLink.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LLink.ForeColor = System.Drawing.Color.Black
		Me.LLink.Location = New System.Drawing.Point(4, 4)
		Me.LLink.Name = "LLink"
		Me.LLink.Size = New System.Drawing.Size(449, 199)
		Me.LLink.TabIndex = 4
		Me.LLink.TabStop = True
		Me.LLink.Text = "LinkLabel1"
		Me.AcceptButton = Me.PBOk
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(458, 278)
		Me.ControlBox = False
		Me.Controls.Add(Me.LLink)
		Me.Controls.Add(Me.PBOk)
		Me.Controls.Add(Me.PBPrev)
		Me.Controls.Add(Me.PBNext)
		Me.Controls.Add(Me.CBNoMsg)
		Me.Controls.Add(Me.LDescription)
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(276, 130)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FmWMsg"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Exercise Pro Warning"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
