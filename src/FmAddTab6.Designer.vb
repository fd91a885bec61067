<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmAddTab6
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAddTab6))
        Me.Label1 = New System.Windows.Forms.Label
        Me.EnCriteria = New System.Windows.Forms.TextBox
        Me.PBBack = New System.Windows.Forms.Button
        Me.PBNext = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name of Exercise Group:"
        '
        'EnCriteria
        '
        Me.EnCriteria.Location = New System.Drawing.Point(140, 8)
        Me.EnCriteria.Name = "EnCriteria"
        Me.EnCriteria.Size = New System.Drawing.Size(150, 20)
        Me.EnCriteria.TabIndex = 0
        '
        'PBBack
        '
        Me.PBBack.AccessibleDescription = "Back"
        Me.PBBack.BackColor = System.Drawing.SystemColors.Control
        Me.PBBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBBack.Image = CType(resources.GetObject("PBBack.Image"), System.Drawing.Image)
        Me.PBBack.Location = New System.Drawing.Point(84, 38)
        Me.PBBack.Name = "PBBack"
        Me.PBBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBBack.Size = New System.Drawing.Size(63, 39)
        Me.PBBack.TabIndex = 1
        Me.PBBack.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(154, 38)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 2
        Me.PBNext.UseVisualStyleBackColor = False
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
        Me.PBCancel.Location = New System.Drawing.Point(224, 38)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'FmAddTab6
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(300, 82)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBBack)
        Me.Controls.Add(Me.PBNext)
        Me.Controls.Add(Me.EnCriteria)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAddTab6"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Custom Search Tab Criteria"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents EnCriteria As System.Windows.Forms.TextBox
	Public WithEvents PBBack As System.Windows.Forms.Button
	Public WithEvents PBNext As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
#End Region
End Class
