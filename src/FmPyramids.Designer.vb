<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmPyramids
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PBHelp As System.Windows.Forms.Button
    Friend WithEvents PBCancel As System.Windows.Forms.Button
    Friend WithEvents PBOk As System.Windows.Forms.Button
    Friend WithEvents RBRIncrease As System.Windows.Forms.RadioButton
    Friend WithEvents RBRDecrease As System.Windows.Forms.RadioButton
    Friend WithEvents RBRConstant As System.Windows.Forms.RadioButton
    Friend WithEvents RBWIncrease As System.Windows.Forms.RadioButton
    Friend WithEvents RBWDecrease As System.Windows.Forms.RadioButton
    Friend WithEvents EnSets As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnRepetitions As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents EnRepPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents GRPyramid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents EnWeightPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents RBWConstant As System.Windows.Forms.RadioButton
    Public WithEvents PBCalc As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmPyramids))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EnRepPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RBRConstant = New System.Windows.Forms.RadioButton()
        Me.RBRDecrease = New System.Windows.Forms.RadioButton()
        Me.RBRIncrease = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.EnWeightPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RBWDecrease = New System.Windows.Forms.RadioButton()
        Me.RBWConstant = New System.Windows.Forms.RadioButton()
        Me.RBWIncrease = New System.Windows.Forms.RadioButton()
        Me.EnSets = New System.Windows.Forms.NumericUpDown()
        Me.EnRepetitions = New System.Windows.Forms.NumericUpDown()
        Me.EnWeight = New System.Windows.Forms.NumericUpDown()
        Me.PBHelp = New System.Windows.Forms.Button()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.PBOk = New System.Windows.Forms.Button()
        Me.PBCalc = New System.Windows.Forms.Button()
        Me.GRPyramid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.EnRepPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.EnWeightPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EnWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRPyramid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(46, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Total Sets:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(161, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Max Number of Repetitions:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(368, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Max Weight:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EnRepPercent)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.RBRConstant)
        Me.GroupBox1.Controls.Add(Me.RBRDecrease)
        Me.GroupBox1.Controls.Add(Me.RBRIncrease)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 64)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Repetitions:"
        '
        'EnRepPercent
        '
        Me.EnRepPercent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRepPercent.Location = New System.Drawing.Point(193, 37)
        Me.EnRepPercent.Name = "EnRepPercent"
        Me.EnRepPercent.Size = New System.Drawing.Size(50, 20)
        Me.EnRepPercent.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(17, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Percent Change in Repetitions:"
        '
        'RBRConstant
        '
        Me.RBRConstant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBRConstant.Location = New System.Drawing.Point(156, 20)
        Me.RBRConstant.Name = "RBRConstant"
        Me.RBRConstant.Size = New System.Drawing.Size(100, 16)
        Me.RBRConstant.TabIndex = 5
        Me.RBRConstant.Text = "Stay Constant"
        '
        'RBRDecrease
        '
        Me.RBRDecrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBRDecrease.Location = New System.Drawing.Point(78, 20)
        Me.RBRDecrease.Name = "RBRDecrease"
        Me.RBRDecrease.Size = New System.Drawing.Size(76, 16)
        Me.RBRDecrease.TabIndex = 4
        Me.RBRDecrease.Text = "Decrease"
        '
        'RBRIncrease
        '
        Me.RBRIncrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBRIncrease.Location = New System.Drawing.Point(5, 20)
        Me.RBRIncrease.Name = "RBRIncrease"
        Me.RBRIncrease.Size = New System.Drawing.Size(70, 16)
        Me.RBRIncrease.TabIndex = 3
        Me.RBRIncrease.Text = "Increase"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.EnWeightPercent)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.RBWDecrease)
        Me.GroupBox2.Controls.Add(Me.RBWConstant)
        Me.GroupBox2.Controls.Add(Me.RBWIncrease)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(262, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(266, 64)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Weight:"
        '
        'EnWeightPercent
        '
        Me.EnWeightPercent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnWeightPercent.Location = New System.Drawing.Point(186, 38)
        Me.EnWeightPercent.Name = "EnWeightPercent"
        Me.EnWeightPercent.Size = New System.Drawing.Size(50, 20)
        Me.EnWeightPercent.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(32, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 18)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Percent Change in Weight:"
        '
        'RBWDecrease
        '
        Me.RBWDecrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBWDecrease.Location = New System.Drawing.Point(78, 20)
        Me.RBWDecrease.Name = "RBWDecrease"
        Me.RBWDecrease.Size = New System.Drawing.Size(82, 16)
        Me.RBWDecrease.TabIndex = 8
        Me.RBWDecrease.Text = "Decrease"
        '
        'RBWConstant
        '
        Me.RBWConstant.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBWConstant.Location = New System.Drawing.Point(162, 20)
        Me.RBWConstant.Name = "RBWConstant"
        Me.RBWConstant.Size = New System.Drawing.Size(100, 16)
        Me.RBWConstant.TabIndex = 9
        Me.RBWConstant.Text = "Stay Constant"
        '
        'RBWIncrease
        '
        Me.RBWIncrease.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBWIncrease.Location = New System.Drawing.Point(6, 20)
        Me.RBWIncrease.Name = "RBWIncrease"
        Me.RBWIncrease.Size = New System.Drawing.Size(70, 16)
        Me.RBWIncrease.TabIndex = 7
        Me.RBWIncrease.Text = "Increase"
        '
        'EnSets
        '
        Me.EnSets.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnSets.Location = New System.Drawing.Point(116, 4)
        Me.EnSets.Name = "EnSets"
        Me.EnSets.Size = New System.Drawing.Size(42, 20)
        Me.EnSets.TabIndex = 0
        '
        'EnRepetitions
        '
        Me.EnRepetitions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnRepetitions.Location = New System.Drawing.Point(321, 4)
        Me.EnRepetitions.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.EnRepetitions.Name = "EnRepetitions"
        Me.EnRepetitions.Size = New System.Drawing.Size(42, 20)
        Me.EnRepetitions.TabIndex = 1
        '
        'EnWeight
        '
        Me.EnWeight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnWeight.Location = New System.Drawing.Point(445, 4)
        Me.EnWeight.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.EnWeight.Name = "EnWeight"
        Me.EnWeight.Size = New System.Drawing.Size(42, 20)
        Me.EnWeight.TabIndex = 2
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(301, 281)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 15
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
        Me.PBCancel.Location = New System.Drawing.Point(235, 281)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 14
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
        Me.PBOk.Location = New System.Drawing.Point(169, 281)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 13
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'PBCalc
        '
        Me.PBCalc.AccessibleDescription = "Re-Calculate"
        Me.PBCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCalc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCalc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCalc.Image = CType(resources.GetObject("PBCalc.Image"), System.Drawing.Image)
        Me.PBCalc.Location = New System.Drawing.Point(236, 240)
        Me.PBCalc.Name = "PBCalc"
        Me.PBCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCalc.Size = New System.Drawing.Size(63, 39)
        Me.PBCalc.TabIndex = 12
        Me.PBCalc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCalc.UseVisualStyleBackColor = False
        '
        'GRPyramid
        '
        Me.GRPyramid.AllowColMove = False
        Me.GRPyramid.AllowFilter = False
        Me.GRPyramid.AllowSort = False
        Me.GRPyramid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRPyramid.GroupByCaption = "Drag a column header here to group by that column"
        Me.GRPyramid.Images.Add(CType(resources.GetObject("GRPyramid.Images"), System.Drawing.Image))
        Me.GRPyramid.Location = New System.Drawing.Point(101, 98)
        Me.GRPyramid.Name = "GRPyramid"
        Me.GRPyramid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.GRPyramid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.GRPyramid.PreviewInfo.ZoomFactor = 75.0R
        Me.GRPyramid.PrintInfo.PageSettings = CType(resources.GetObject("GRPyramid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.GRPyramid.Size = New System.Drawing.Size(330, 138)
        Me.GRPyramid.TabIndex = 11
        Me.GRPyramid.Text = "C1TrueDBGrid1"
        Me.GRPyramid.PropBag = resources.GetString("GRPyramid.PropBag")
        '
        'FmPyramids
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(532, 324)
        Me.Controls.Add(Me.GRPyramid)
        Me.Controls.Add(Me.PBCalc)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.EnWeight)
        Me.Controls.Add(Me.EnRepetitions)
        Me.Controls.Add(Me.EnSets)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmPyramids"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Exercise Pyramids"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.EnRepPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.EnWeightPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnSets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnRepetitions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EnWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRPyramid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
