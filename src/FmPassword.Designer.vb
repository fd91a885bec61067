<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmPassword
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
	Public WithEvents CBPassword As System.Windows.Forms.CheckBox
	Public WithEvents EnPassword As System.Windows.Forms.TextBox
	Public WithEvents _lblLabels_1 As System.Windows.Forms.Label
	Public WithEvents PBHelp As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Friend WithEvents PBOk As System.Windows.Forms.Button
    Public WithEvents LDescription As System.Windows.Forms.Label
    Friend WithEvents AytRichTextBox1 As Keyoti.RapidSpell.AYTRichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmPassword))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CBPassword = New System.Windows.Forms.CheckBox
        Me.EnPassword = New System.Windows.Forms.TextBox
        Me.LDescription = New System.Windows.Forms.Label
        Me._lblLabels_1 = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.AytRichTextBox1 = New Keyoti.RapidSpell.AYTRichTextBox
        Me.SuspendLayout()
        '
        'CBPassword
        '
        Me.CBPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.CBPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CBPassword.Location = New System.Drawing.Point(94, 66)
        Me.CBPassword.Name = "CBPassword"
        Me.CBPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CBPassword.Size = New System.Drawing.Size(124, 16)
        Me.CBPassword.TabIndex = 1
        Me.CBPassword.Text = "Change Password"
        Me.CBPassword.UseVisualStyleBackColor = False
        '
        'EnPassword
        '
        Me.EnPassword.AcceptsReturn = True
        Me.EnPassword.BackColor = System.Drawing.SystemColors.Window
        Me.EnPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnPassword.Location = New System.Drawing.Point(107, 36)
        Me.EnPassword.MaxLength = 0
        Me.EnPassword.Name = "EnPassword"
        Me.EnPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EnPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnPassword.Size = New System.Drawing.Size(155, 20)
        Me.EnPassword.TabIndex = 0
        '
        'LDescription
        '
        Me.LDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LDescription.ForeColor = System.Drawing.Color.Black
        Me.LDescription.Location = New System.Drawing.Point(34, 3)
        Me.LDescription.Name = "LDescription"
        Me.LDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LDescription.Size = New System.Drawing.Size(246, 30)
        Me.LDescription.TabIndex = 2
        Me.LDescription.Text = "Please enter your password to access Client Histories"
        '
        '_lblLabels_1
        '
        Me._lblLabels_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblLabels_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLabels_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLabels_1.ForeColor = System.Drawing.Color.Black
        Me._lblLabels_1.Location = New System.Drawing.Point(39, 39)
        Me._lblLabels_1.Name = "_lblLabels_1"
        Me._lblLabels_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLabels_1.Size = New System.Drawing.Size(64, 18)
        Me._lblLabels_1.TabIndex = 0
        Me._lblLabels_1.Text = "&Password:"
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(201, 92)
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
        Me.PBCancel.Location = New System.Drawing.Point(123, 92)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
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
        Me.PBOk.Location = New System.Drawing.Point(45, 92)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 2
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'AytRichTextBox1
        '
        Me.AytRichTextBox1.ContextMenuDefault = Nothing
        Me.AytRichTextBox1.ContextMenuStripDefault = Nothing
        Me.AytRichTextBox1.Location = New System.Drawing.Point(269, 55)
        Me.AytRichTextBox1.Name = "AytRichTextBox1"
        Me.AytRichTextBox1.ShowCutCopyPasteContextMenu = False
        Me.AytRichTextBox1.ShowCutCopyPasteContextMenuStrip = False
        Me.AytRichTextBox1.Size = New System.Drawing.Size(100, 96)
        Me.AytRichTextBox1.TabIndex = 5
        Me.AytRichTextBox1.Text = ""
        Me.AytRichTextBox1.UnderlineYOffset = 0
        Me.AytRichTextBox1.UseUndoCompatibleTextAccess = False
        '
        'FmPassword
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(314, 135)
        Me.ControlBox = False
        Me.Controls.Add(Me.AytRichTextBox1)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.CBPassword)
        Me.Controls.Add(Me.EnPassword)
        Me.Controls.Add(Me.LDescription)
        Me.Controls.Add(Me._lblLabels_1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password Entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
