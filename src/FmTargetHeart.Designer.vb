<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmTargetHeart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBOk As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EnComment As System.Windows.Forms.TextBox
    Friend WithEvents EnAge As System.Windows.Forms.NumericUpDown
    Friend WithEvents LMax As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RB90 As System.Windows.Forms.RadioButton
    Friend WithEvents RB80 As System.Windows.Forms.RadioButton
    Friend WithEvents RB70 As System.Windows.Forms.RadioButton
    Friend WithEvents RBCustom As System.Windows.Forms.RadioButton
    Friend WithEvents EnCustom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents PBCalc As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmTargetHeart))
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.EnComment = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.EnAge = New System.Windows.Forms.NumericUpDown
        Me.LMax = New System.Windows.Forms.Label
        Me.PBCalc = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.EnCustom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RBCustom = New System.Windows.Forms.RadioButton
        Me.RB90 = New System.Windows.Forms.RadioButton
        Me.RB80 = New System.Windows.Forms.RadioButton
        Me.RB70 = New System.Windows.Forms.RadioButton
        CType(Me.EnAge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(294, 144)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 6
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'PBCancel
        '
        Me.PBCancel.AccessibleDescription = "Cancel"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(228, 144)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 5
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(162, 144)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 4
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 18)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Client Age:"
        '
        'EnComment
        '
        Me.EnComment.AcceptsReturn = True
        Me.EnComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnComment.Location = New System.Drawing.Point(3, 71)
        Me.EnComment.Multiline = True
        Me.EnComment.Name = "EnComment"
        Me.EnComment.Size = New System.Drawing.Size(446, 66)
        Me.EnComment.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 18)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Client Comment Text:"
        '
        'EnAge
        '
        Me.EnAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnAge.Location = New System.Drawing.Point(78, 12)
        Me.EnAge.Name = "EnAge"
        Me.EnAge.Size = New System.Drawing.Size(44, 20)
        Me.EnAge.TabIndex = 0
        '
        'LMax
        '
        Me.LMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LMax.ForeColor = System.Drawing.Color.Black
        Me.LMax.Location = New System.Drawing.Point(145, 50)
        Me.LMax.Name = "LMax"
        Me.LMax.Size = New System.Drawing.Size(162, 18)
        Me.LMax.TabIndex = 15
        Me.LMax.Text = "Max Heart Rate:"
        '
        'PBCalc
        '
        Me.PBCalc.AccessibleDescription = "Calculate"
        Me.PBCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCalc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCalc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCalc.Image = CType(resources.GetObject("PBCalc.Image"), System.Drawing.Image)
        Me.PBCalc.Location = New System.Drawing.Point(96, 144)
        Me.PBCalc.Name = "PBCalc"
        Me.PBCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCalc.Size = New System.Drawing.Size(63, 39)
        Me.PBCalc.TabIndex = 3
        Me.PBCalc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCalc.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EnCustom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.RBCustom)
        Me.GroupBox1.Controls.Add(Me.RB90)
        Me.GroupBox1.Controls.Add(Me.RB80)
        Me.GroupBox1.Controls.Add(Me.RB70)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(148, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 46)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Heart Rate Target:"
        '
        'EnCustom
        '
        Me.EnCustom.Enabled = False
        Me.EnCustom.Location = New System.Drawing.Point(233, 18)
        Me.EnCustom.Name = "EnCustom"
        Me.EnCustom.Size = New System.Drawing.Size(41, 21)
        Me.EnCustom.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(277, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "%"
        '
        'RBCustom
        '
        Me.RBCustom.AutoSize = True
        Me.RBCustom.Location = New System.Drawing.Point(164, 19)
        Me.RBCustom.Name = "RBCustom"
        Me.RBCustom.Size = New System.Drawing.Size(67, 19)
        Me.RBCustom.TabIndex = 3
        Me.RBCustom.Text = "Custom"
        Me.RBCustom.UseVisualStyleBackColor = True
        '
        'RB90
        '
        Me.RB90.AutoSize = True
        Me.RB90.Location = New System.Drawing.Point(111, 19)
        Me.RB90.Name = "RB90"
        Me.RB90.Size = New System.Drawing.Size(50, 19)
        Me.RB90.TabIndex = 2
        Me.RB90.Text = "90%"
        Me.RB90.UseVisualStyleBackColor = True
        '
        'RB80
        '
        Me.RB80.AutoSize = True
        Me.RB80.Checked = True
        Me.RB80.Location = New System.Drawing.Point(59, 19)
        Me.RB80.Name = "RB80"
        Me.RB80.Size = New System.Drawing.Size(50, 19)
        Me.RB80.TabIndex = 1
        Me.RB80.TabStop = True
        Me.RB80.Text = "80%"
        Me.RB80.UseVisualStyleBackColor = True
        '
        'RB70
        '
        Me.RB70.AutoSize = True
        Me.RB70.Location = New System.Drawing.Point(9, 19)
        Me.RB70.Name = "RB70"
        Me.RB70.Size = New System.Drawing.Size(50, 19)
        Me.RB70.TabIndex = 0
        Me.RB70.Text = "70%"
        Me.RB70.UseVisualStyleBackColor = True
        '
        'FmTargetHeart
        '
        Me.AcceptButton = Me.PBCalc
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(452, 190)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PBCalc)
        Me.Controls.Add(Me.LMax)
        Me.Controls.Add(Me.EnAge)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EnComment)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmTargetHeart"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate Target Heart Rate"
        CType(Me.EnAge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
