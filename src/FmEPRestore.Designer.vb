<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmEPRestore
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
    Public WithEvents LBList As System.Windows.Forms.ListBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBRestore As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmEPRestore))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LBList = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBRestore = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBList
        '
        Me.LBList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBList.ItemHeight = 16
        Me.LBList.Location = New System.Drawing.Point(12, 32)
        Me.LBList.Name = "LBList"
        Me.LBList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBList.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LBList.Size = New System.Drawing.Size(473, 210)
        Me.LBList.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(337, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Select the exercises you want to restore:"
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(302, 256)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 3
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
        Me.PBCancel.Location = New System.Drawing.Point(217, 256)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 2
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBRestore
        '
        Me.PBRestore.AccessibleDescription = "Restore"
        Me.PBRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBRestore.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBRestore.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBRestore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBRestore.Image = CType(resources.GetObject("PBRestore.Image"), System.Drawing.Image)
        Me.PBRestore.Location = New System.Drawing.Point(132, 256)
        Me.PBRestore.Name = "PBRestore"
        Me.PBRestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBRestore.Size = New System.Drawing.Size(63, 39)
        Me.PBRestore.TabIndex = 1
        Me.PBRestore.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBRestore.UseVisualStyleBackColor = False
        '
        'FmEPRestore
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(496, 308)
        Me.Controls.Add(Me.PBRestore)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.LBList)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmEPRestore"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Restore Protocol"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
