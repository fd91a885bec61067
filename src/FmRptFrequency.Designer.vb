<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmRptFrequency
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

    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBView As System.Windows.Forms.Button
    Public WithEvents PBPrint As System.Windows.Forms.Button
    Public WithEvents GBType As System.Windows.Forms.GroupBox
    Public WithEvents RBExercise As System.Windows.Forms.RadioButton
    Public WithEvents RBTopic As System.Windows.Forms.RadioButton
    Public WithEvents EnEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents EnStart As System.Windows.Forms.DateTimePicker
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.PBView = New System.Windows.Forms.Button()
        Me.PBPrint = New System.Windows.Forms.Button()
        Me.GBType = New System.Windows.Forms.GroupBox()
        Me.RBExercise = New System.Windows.Forms.RadioButton()
        Me.RBTopic = New System.Windows.Forms.RadioButton()
        Me.EnEnd = New System.Windows.Forms.DateTimePicker()
        Me.EnStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GBType.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBType
        '
        Me.GBType.Controls.Add(Me.RBExercise)
        Me.GBType.Controls.Add(Me.RBTopic)
        Me.GBType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBType.Location = New System.Drawing.Point(8, 6)
        Me.GBType.Name = "GBType"
        Me.GBType.Size = New System.Drawing.Size(150, 70)
        Me.GBType.TabIndex = 0
        Me.GBType.TabStop = False
        Me.GBType.Text = "Report On"
        '
        'RBExercise
        '
        Me.RBExercise.Checked = True
        Me.RBExercise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBExercise.Location = New System.Drawing.Point(10, 20)
        Me.RBExercise.Name = "RBExercise"
        Me.RBExercise.Size = New System.Drawing.Size(130, 20)
        Me.RBExercise.TabIndex = 0
        Me.RBExercise.TabStop = True
        Me.RBExercise.Text = "Exercises"
        '
        'RBTopic
        '
        Me.RBTopic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBTopic.Location = New System.Drawing.Point(10, 42)
        Me.RBTopic.Name = "RBTopic"
        Me.RBTopic.Size = New System.Drawing.Size(130, 20)
        Me.RBTopic.TabIndex = 1
        Me.RBTopic.Text = "Education Topics"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(164, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Start Date:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EnStart
        '
        Me.EnStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EnStart.Location = New System.Drawing.Point(248, 14)
        Me.EnStart.Name = "EnStart"
        Me.EnStart.Size = New System.Drawing.Size(88, 20)
        Me.EnStart.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(164, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "End Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EnEnd
        '
        Me.EnEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EnEnd.Location = New System.Drawing.Point(248, 44)
        Me.EnEnd.Name = "EnEnd"
        Me.EnEnd.Size = New System.Drawing.Size(88, 20)
        Me.EnEnd.TabIndex = 4
        '
        'PBPrint
        '
        Me.PBPrint.AccessibleDescription = "Print"
        Me.PBPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPrint.Location = New System.Drawing.Point(66, 90)
        Me.PBPrint.Name = "PBPrint"
        Me.PBPrint.Size = New System.Drawing.Size(63, 25)
        Me.PBPrint.TabIndex = 5
        Me.PBPrint.Text = "Print"
        Me.PBPrint.UseVisualStyleBackColor = False
        '
        'PBView
        '
        Me.PBView.AccessibleDescription = "Print Preview"
        Me.PBView.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBView.Location = New System.Drawing.Point(142, 90)
        Me.PBView.Name = "PBView"
        Me.PBView.Size = New System.Drawing.Size(63, 25)
        Me.PBView.TabIndex = 6
        Me.PBView.Text = "Preview"
        Me.PBView.UseVisualStyleBackColor = False
        '
        'PBCancel
        '
        Me.PBCancel.AccessibleDescription = "Done"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.Location = New System.Drawing.Point(218, 90)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.Size = New System.Drawing.Size(63, 25)
        Me.PBCancel.TabIndex = 7
        Me.PBCancel.Text = "Done"
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'FmRptFrequency
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(346, 124)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBView)
        Me.Controls.Add(Me.PBPrint)
        Me.Controls.Add(Me.EnEnd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EnStart)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GBType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmRptFrequency"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exercise/Topic Frequency"
        Me.GBType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
