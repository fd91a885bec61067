<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FmLanguage
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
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
	Public WithEvents LBList As System.Windows.Forms.ListBox
	Public WithEvents LText As System.Windows.Forms.Label
	Friend WithEvents PBDelete As System.Windows.Forms.Button
	Public WithEvents PBHelp As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Public WithEvents PBAdd As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmLanguage))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LBList = New System.Windows.Forms.ListBox()
        Me.LText = New System.Windows.Forms.Label()
        Me.PBDelete = New System.Windows.Forms.Button()
        Me.PBHelp = New System.Windows.Forms.Button()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.PBAdd = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBList
        '
        Me.LBList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBList.ItemHeight = 16
        Me.LBList.Location = New System.Drawing.Point(8, 44)
        Me.LBList.Name = "LBList"
        Me.LBList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBList.Size = New System.Drawing.Size(261, 130)
        Me.LBList.TabIndex = 0
        '
        'LText
        '
        Me.LText.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LText.Cursor = System.Windows.Forms.Cursors.Default
        Me.LText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LText.ForeColor = System.Drawing.Color.Black
        Me.LText.Location = New System.Drawing.Point(8, 8)
        Me.LText.Name = "LText"
        Me.LText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LText.Size = New System.Drawing.Size(257, 31)
        Me.LText.TabIndex = 3
        Me.LText.Text = "Select the language you wish to translate and then select the done button."
        '
        'PBDelete
        '
        Me.PBDelete.AccessibleDescription = "Delete"
        Me.PBDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
        Me.PBDelete.Location = New System.Drawing.Point(72, 184)
        Me.PBDelete.Name = "PBDelete"
        Me.PBDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDelete.Size = New System.Drawing.Size(63, 39)
        Me.PBDelete.TabIndex = 2
        Me.PBDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBDelete.UseVisualStyleBackColor = False
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(208, 184)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 4
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'PBCancel
        '
        Me.PBCancel.AccessibleDescription = "Done"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(140, 184)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBAdd
        '
        Me.PBAdd.AccessibleDescription = "Add"
        Me.PBAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBAdd.Image = CType(resources.GetObject("PBAdd.Image"), System.Drawing.Image)
        Me.PBAdd.Location = New System.Drawing.Point(4, 184)
        Me.PBAdd.Name = "PBAdd"
        Me.PBAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBAdd.Size = New System.Drawing.Size(63, 39)
        Me.PBAdd.TabIndex = 1
        Me.PBAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBAdd.UseVisualStyleBackColor = False
        '
        'FmLanguage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(274, 228)
        Me.Controls.Add(Me.PBDelete)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBAdd)
        Me.Controls.Add(Me.LBList)
        Me.Controls.Add(Me.LText)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmLanguage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Language"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
