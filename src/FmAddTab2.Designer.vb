<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmAddTab2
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

    Public WithEvents PBBack As System.Windows.Forms.Button
    Public WithEvents PBNext As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Friend WithEvents GSearchType As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents RBMuscleCategory As System.Windows.Forms.RadioButton
    Friend WithEvents RBMuscle As System.Windows.Forms.RadioButton
    Friend WithEvents RBDropDown As System.Windows.Forms.RadioButton
    Friend WithEvents RBCheckBox As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents RBBodyPic As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAddTab2))
        Me.PBBack = New System.Windows.Forms.Button
        Me.PBNext = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.GSearchType = New System.Windows.Forms.GroupBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.RBBodyPic = New System.Windows.Forms.RadioButton
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.RBMuscleCategory = New System.Windows.Forms.RadioButton
        Me.RBMuscle = New System.Windows.Forms.RadioButton
        Me.RBDropDown = New System.Windows.Forms.RadioButton
        Me.RBCheckBox = New System.Windows.Forms.RadioButton
        Me.GSearchType.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.PBBack.Location = New System.Drawing.Point(456, 394)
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
        Me.PBNext.Location = New System.Drawing.Point(526, 394)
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
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(594, 394)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'GSearchType
        '
        Me.GSearchType.Controls.Add(Me.PictureBox5)
        Me.GSearchType.Controls.Add(Me.RBBodyPic)
        Me.GSearchType.Controls.Add(Me.PictureBox4)
        Me.GSearchType.Controls.Add(Me.PictureBox3)
        Me.GSearchType.Controls.Add(Me.PictureBox2)
        Me.GSearchType.Controls.Add(Me.PictureBox1)
        Me.GSearchType.Controls.Add(Me.RBMuscleCategory)
        Me.GSearchType.Controls.Add(Me.RBMuscle)
        Me.GSearchType.Controls.Add(Me.RBDropDown)
        Me.GSearchType.Controls.Add(Me.RBCheckBox)
        Me.GSearchType.Location = New System.Drawing.Point(12, 10)
        Me.GSearchType.Name = "GSearchType"
        Me.GSearchType.Size = New System.Drawing.Size(638, 374)
        Me.GSearchType.TabIndex = 0
        Me.GSearchType.TabStop = False
        Me.GSearchType.Text = "Select the Method of Searching:"
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(14, 273)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(302, 92)
        Me.PictureBox5.TabIndex = 9
        Me.PictureBox5.TabStop = False
        '
        'RBBodyPic
        '
        Me.RBBodyPic.ForeColor = System.Drawing.Color.Black
        Me.RBBodyPic.Location = New System.Drawing.Point(14, 252)
        Me.RBBodyPic.Name = "RBBodyPic"
        Me.RBBodyPic.Size = New System.Drawing.Size(282, 20)
        Me.RBBodyPic.TabIndex = 2
        Me.RBBodyPic.Text = "Visual Body and Check Boxes"
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(322, 157)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(302, 92)
        Me.PictureBox4.TabIndex = 7
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(322, 40)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(302, 92)
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(14, 157)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(302, 77)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(302, 92)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'RBMuscleCategory
        '
        Me.RBMuscleCategory.ForeColor = System.Drawing.Color.Black
        Me.RBMuscleCategory.Location = New System.Drawing.Point(322, 134)
        Me.RBMuscleCategory.Name = "RBMuscleCategory"
        Me.RBMuscleCategory.Size = New System.Drawing.Size(288, 20)
        Me.RBMuscleCategory.TabIndex = 4
        Me.RBMuscleCategory.Text = "Muscle Category and Check Boxes"
        '
        'RBMuscle
        '
        Me.RBMuscle.ForeColor = System.Drawing.Color.Black
        Me.RBMuscle.Location = New System.Drawing.Point(322, 18)
        Me.RBMuscle.Name = "RBMuscle"
        Me.RBMuscle.Size = New System.Drawing.Size(234, 20)
        Me.RBMuscle.TabIndex = 3
        Me.RBMuscle.Text = "Muscle List and Check Boxes"
        '
        'RBDropDown
        '
        Me.RBDropDown.ForeColor = System.Drawing.Color.Black
        Me.RBDropDown.Location = New System.Drawing.Point(14, 134)
        Me.RBDropDown.Name = "RBDropDown"
        Me.RBDropDown.Size = New System.Drawing.Size(166, 22)
        Me.RBDropDown.TabIndex = 1
        Me.RBDropDown.Text = "Drop-Down Lists"
        '
        'RBCheckBox
        '
        Me.RBCheckBox.Checked = True
        Me.RBCheckBox.ForeColor = System.Drawing.Color.Black
        Me.RBCheckBox.Location = New System.Drawing.Point(14, 18)
        Me.RBCheckBox.Name = "RBCheckBox"
        Me.RBCheckBox.Size = New System.Drawing.Size(158, 20)
        Me.RBCheckBox.TabIndex = 0
        Me.RBCheckBox.TabStop = True
        Me.RBCheckBox.Text = "Check Boxes"
        '
        'FmAddTab2
        '
        Me.AcceptButton = Me.PBNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(662, 436)
        Me.Controls.Add(Me.GSearchType)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBBack)
        Me.Controls.Add(Me.PBNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAddTab2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Custom Search Tab"
        Me.GSearchType.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
