<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmGridBPM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmGridBPM))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.EnCustom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RBCustom = New System.Windows.Forms.RadioButton
        Me.RB90 = New System.Windows.Forms.RadioButton
        Me.RB80 = New System.Windows.Forms.RadioButton
        Me.RB70 = New System.Windows.Forms.RadioButton
        Me.EnAge = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.EnAge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EnCustom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.RBCustom)
        Me.GroupBox1.Controls.Add(Me.RB90)
        Me.GroupBox1.Controls.Add(Me.RB80)
        Me.GroupBox1.Controls.Add(Me.RB70)
        Me.GroupBox1.Location = New System.Drawing.Point(143, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 46)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Heart Rate Target:"
        '
        'EnCustom
        '
        Me.EnCustom.Enabled = False
        Me.EnCustom.Location = New System.Drawing.Point(233, 18)
        Me.EnCustom.Name = "EnCustom"
        Me.EnCustom.Size = New System.Drawing.Size(41, 20)
        Me.EnCustom.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(277, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "%"
        '
        'RBCustom
        '
        Me.RBCustom.AutoSize = True
        Me.RBCustom.Location = New System.Drawing.Point(164, 19)
        Me.RBCustom.Name = "RBCustom"
        Me.RBCustom.Size = New System.Drawing.Size(60, 17)
        Me.RBCustom.TabIndex = 3
        Me.RBCustom.Text = "Custom"
        Me.RBCustom.UseVisualStyleBackColor = True
        '
        'RB90
        '
        Me.RB90.AutoSize = True
        Me.RB90.Location = New System.Drawing.Point(111, 19)
        Me.RB90.Name = "RB90"
        Me.RB90.Size = New System.Drawing.Size(45, 17)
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
        Me.RB80.Size = New System.Drawing.Size(45, 17)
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
        Me.RB70.Size = New System.Drawing.Size(45, 17)
        Me.RB70.TabIndex = 0
        Me.RB70.Text = "70%"
        Me.RB70.UseVisualStyleBackColor = True
        '
        'EnAge
        '
        Me.EnAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnAge.Location = New System.Drawing.Point(73, 23)
        Me.EnAge.Name = "EnAge"
        Me.EnAge.Size = New System.Drawing.Size(44, 20)
        Me.EnAge.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 18)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Client Age:"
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
        Me.PBCancel.Location = New System.Drawing.Point(239, 73)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 13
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
        Me.PBOk.Location = New System.Drawing.Point(150, 73)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 12
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'FmGridBPM
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(453, 118)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.EnAge)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmGridBPM"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calculate Heart Rate for Workout Grid"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.EnAge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EnCustom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RBCustom As System.Windows.Forms.RadioButton
    Friend WithEvents RB90 As System.Windows.Forms.RadioButton
    Friend WithEvents RB80 As System.Windows.Forms.RadioButton
    Friend WithEvents RB70 As System.Windows.Forms.RadioButton
    Friend WithEvents EnAge As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBOk As System.Windows.Forms.Button
End Class
