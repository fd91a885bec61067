<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmAddTab5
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAddTab5))
        Me.PBBack = New System.Windows.Forms.Button
        Me.PBNext = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RBFilter = New System.Windows.Forms.RadioButton
        Me.RBCustom = New System.Windows.Forms.RadioButton
        Me.RBDone = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PBBack
        '
        Me.PBBack.AccessibleDescription = "Back"
        Me.PBBack.BackColor = System.Drawing.SystemColors.Control
        Me.PBBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBBack.Image = CType(resources.GetObject("PBBack.Image"), System.Drawing.Image)
        Me.PBBack.Location = New System.Drawing.Point(234, 212)
        Me.PBBack.Name = "PBBack"
        Me.PBBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBBack.Size = New System.Drawing.Size(63, 39)
        Me.PBBack.TabIndex = 1
        Me.PBBack.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Done"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(304, 212)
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
        Me.PBCancel.Location = New System.Drawing.Point(372, 212)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RBFilter)
        Me.GroupBox1.Controls.Add(Me.RBCustom)
        Me.GroupBox1.Controls.Add(Me.RBDone)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(14, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 194)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Scope of Search:"
        '
        'RBFilter
        '
        Me.RBFilter.Location = New System.Drawing.Point(14, 144)
        Me.RBFilter.Name = "RBFilter"
        Me.RBFilter.Size = New System.Drawing.Size(390, 44)
        Me.RBFilter.TabIndex = 2
        Me.RBFilter.Text = "Filter using existing criteria.  Allows you to narrow down the exercies the custo" & _
            "m tab will find. Examples of specific categories would be Aquatics, Pediatrics, " & _
            "etc."
        Me.RBFilter.Visible = False
        '
        'RBCustom
        '
        Me.RBCustom.Location = New System.Drawing.Point(14, 77)
        Me.RBCustom.Name = "RBCustom"
        Me.RBCustom.Size = New System.Drawing.Size(390, 61)
        Me.RBCustom.TabIndex = 1
        Me.RBCustom.Text = "Selecting specific exercises reduces the search time. Use this option to create c" & _
            "ustom categories, for example Favorite Exercises or Golf."
        '
        'RBDone
        '
        Me.RBDone.Checked = True
        Me.RBDone.Location = New System.Drawing.Point(14, 21)
        Me.RBDone.Name = "RBDone"
        Me.RBDone.Size = New System.Drawing.Size(390, 52)
        Me.RBDone.TabIndex = 0
        Me.RBDone.TabStop = True
        Me.RBDone.Text = "Search the entire database for Exercises."
        '
        'FmAddTab5
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(438, 256)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBBack)
        Me.Controls.Add(Me.PBNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAddTab5"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Custom Search Tab"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents PBBack As System.Windows.Forms.Button
	Public WithEvents PBNext As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents RBFilter As System.Windows.Forms.RadioButton
	Friend WithEvents RBCustom As System.Windows.Forms.RadioButton
	Friend WithEvents RBDone As System.Windows.Forms.RadioButton
#End Region
End Class
