<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmStart
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler MyBase.Load, AddressOf FmStart_Load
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
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents PBLogin As System.Windows.Forms.Button
	Public WithEvents PBReminder As System.Windows.Forms.Button
	Friend WithEvents EnUserId As System.Windows.Forms.TextBox
	Friend WithEvents EnPassword As System.Windows.Forms.TextBox
	Public WithEvents PBExit As System.Windows.Forms.Button
	Public WithEvents Label4 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmStart))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Picture1 = New System.Windows.Forms.PictureBox()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.PBLogin = New System.Windows.Forms.Button()
		Me.PBReminder = New System.Windows.Forms.Button()
		Me.EnUserId = New System.Windows.Forms.TextBox()
		Me.EnPassword = New System.Windows.Forms.TextBox()
		Me.PBExit = New System.Windows.Forms.Button()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Control
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
		Me.Picture1.Location = New System.Drawing.Point(22, 11)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(430, 279)
		Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.Picture1.TabIndex = 0
		Me.Picture1.TabStop = False
		'
		'Timer1
		'
		Me.Timer1.Enabled = True
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Times New Roman", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(63, 166)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(357, 37)
		Me.Label4.TabIndex = 1
		Me.Label4.Text = "Starting Program ..."
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1
		'
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(123, 310)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(70, 14)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "User Id:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label2
		'
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(127, 334)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(66, 14)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Password:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'PBLogin
		'
		Me.PBLogin.AccessibleDescription = "Done"
		Me.PBLogin.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBLogin.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBLogin.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.PBLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBLogin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBLogin.Image = CType(resources.GetObject("PBLogin.Image"), System.Drawing.Image)
		Me.PBLogin.Location = New System.Drawing.Point(135, 356)
		Me.PBLogin.Name = "PBLogin"
		Me.PBLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBLogin.Size = New System.Drawing.Size(92, 39)
		Me.PBLogin.TabIndex = 2
		Me.PBLogin.UseVisualStyleBackColor = False
		'
		'PBReminder
		'
		Me.PBReminder.AccessibleDescription = "Done"
		Me.PBReminder.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBReminder.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBReminder.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.PBReminder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBReminder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBReminder.Image = CType(resources.GetObject("PBReminder.Image"), System.Drawing.Image)
		Me.PBReminder.Location = New System.Drawing.Point(357, 309)
		Me.PBReminder.Name = "PBReminder"
		Me.PBReminder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBReminder.Size = New System.Drawing.Size(63, 42)
		Me.PBReminder.TabIndex = 4
		Me.PBReminder.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.PBReminder.UseVisualStyleBackColor = False
		'
		'EnUserId
		'
		Me.EnUserId.Location = New System.Drawing.Point(203, 307)
		Me.EnUserId.Name = "EnUserId"
		Me.EnUserId.Size = New System.Drawing.Size(139, 20)
		Me.EnUserId.TabIndex = 0
		'
		'EnPassword
		'
		Me.EnPassword.Location = New System.Drawing.Point(203, 331)
		Me.EnPassword.Name = "EnPassword"
		Me.EnPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.EnPassword.Size = New System.Drawing.Size(139, 20)
		Me.EnPassword.TabIndex = 1
		'
		'PBExit
		'
		Me.PBExit.AccessibleDescription = "Done"
		Me.PBExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PBExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.PBExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.PBExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PBExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PBExit.Image = CType(resources.GetObject("PBExit.Image"), System.Drawing.Image)
		Me.PBExit.Location = New System.Drawing.Point(233, 357)
		Me.PBExit.Name = "PBExit"
		Me.PBExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PBExit.Size = New System.Drawing.Size(96, 39)
		Me.PBExit.TabIndex = 3
		Me.PBExit.UseVisualStyleBackColor = False
		'
		'FmStart
		'
		Me.AcceptButton = Me.PBLogin
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
		Me.BackColor = System.Drawing.Color.MidnightBlue
		Me.CancelButton = Me.PBExit
		Me.ClientSize = New System.Drawing.Size(464, 404)
		Me.ControlBox = False
		Me.Controls.Add(Me.PBExit)
		Me.Controls.Add(Me.EnPassword)
		Me.Controls.Add(Me.EnUserId)
		Me.Controls.Add(Me.PBReminder)
		Me.Controls.Add(Me.PBLogin)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.Label4)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(97, 269)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FmStart"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Exercise Pro"
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
