<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmPat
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
    Public WithEvents CMPractitioner As System.Windows.Forms.ComboBox
    Public WithEvents FPractitioner As System.Windows.Forms.GroupBox
	Public WithEvents CMPatient As System.Windows.Forms.ComboBox
	Public WithEvents FPatient As System.Windows.Forms.GroupBox
	Public WithEvents RBPractitioner As System.Windows.Forms.RadioButton
	Public WithEvents RBPatient As System.Windows.Forms.RadioButton
	Public WithEvents RBDate As System.Windows.Forms.RadioButton
	Public WithEvents Frame3D1 As System.Windows.Forms.GroupBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EnStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents EnEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents PBHelp As System.Windows.Forms.Button
	Public WithEvents PBCancel As System.Windows.Forms.Button
	Public WithEvents PBView As System.Windows.Forms.Button
	Public WithEvents PBPrint As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmPat))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FPractitioner = New System.Windows.Forms.GroupBox
        Me.CMPractitioner = New System.Windows.Forms.ComboBox
        Me.FPatient = New System.Windows.Forms.GroupBox
        Me.CMPatient = New System.Windows.Forms.ComboBox
        Me.Frame3D1 = New System.Windows.Forms.GroupBox
        Me.RBPractitioner = New System.Windows.Forms.RadioButton
        Me.RBPatient = New System.Windows.Forms.RadioButton
        Me.RBDate = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.EnStart = New System.Windows.Forms.DateTimePicker
        Me.EnEnd = New System.Windows.Forms.DateTimePicker
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBView = New System.Windows.Forms.Button
        Me.PBPrint = New System.Windows.Forms.Button
        Me.FPractitioner.SuspendLayout()
        Me.FPatient.SuspendLayout()
        Me.Frame3D1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FPractitioner
        '
        Me.FPractitioner.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FPractitioner.Controls.Add(Me.CMPractitioner)
        Me.FPractitioner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FPractitioner.ForeColor = System.Drawing.Color.Black
        Me.FPractitioner.Location = New System.Drawing.Point(6, 228)
        Me.FPractitioner.Name = "FPractitioner"
        Me.FPractitioner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FPractitioner.Size = New System.Drawing.Size(271, 55)
        Me.FPractitioner.TabIndex = 15
        Me.FPractitioner.TabStop = False
        Me.FPractitioner.Text = "Staff Name:"
        '
        'CMPractitioner
        '
        Me.CMPractitioner.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMPractitioner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMPractitioner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMPractitioner.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMPractitioner.Location = New System.Drawing.Point(12, 24)
        Me.CMPractitioner.Name = "CMPractitioner"
        Me.CMPractitioner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMPractitioner.Size = New System.Drawing.Size(247, 24)
        Me.CMPractitioner.TabIndex = 6
        '
        'FPatient
        '
        Me.FPatient.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FPatient.Controls.Add(Me.CMPatient)
        Me.FPatient.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FPatient.ForeColor = System.Drawing.Color.Black
        Me.FPatient.Location = New System.Drawing.Point(6, 168)
        Me.FPatient.Name = "FPatient"
        Me.FPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FPatient.Size = New System.Drawing.Size(271, 55)
        Me.FPatient.TabIndex = 14
        Me.FPatient.TabStop = False
        Me.FPatient.Text = "Client Name:"
        '
        'CMPatient
        '
        Me.CMPatient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMPatient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMPatient.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMPatient.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMPatient.Location = New System.Drawing.Point(12, 24)
        Me.CMPatient.Name = "CMPatient"
        Me.CMPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMPatient.Size = New System.Drawing.Size(247, 24)
        Me.CMPatient.TabIndex = 5
        '
        'Frame3D1
        '
        Me.Frame3D1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame3D1.Controls.Add(Me.RBPractitioner)
        Me.Frame3D1.Controls.Add(Me.RBPatient)
        Me.Frame3D1.Controls.Add(Me.RBDate)
        Me.Frame3D1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3D1.ForeColor = System.Drawing.Color.Black
        Me.Frame3D1.Location = New System.Drawing.Point(6, 0)
        Me.Frame3D1.Name = "Frame3D1"
        Me.Frame3D1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3D1.Size = New System.Drawing.Size(271, 97)
        Me.Frame3D1.TabIndex = 0
        Me.Frame3D1.TabStop = False
        Me.Frame3D1.Text = "Report Search Criteria:"
        '
        'RBPractitioner
        '
        Me.RBPractitioner.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPractitioner.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPractitioner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPractitioner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPractitioner.Location = New System.Drawing.Point(6, 72)
        Me.RBPractitioner.Name = "RBPractitioner"
        Me.RBPractitioner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPractitioner.Size = New System.Drawing.Size(259, 20)
        Me.RBPractitioner.TabIndex = 2
        Me.RBPractitioner.TabStop = True
        Me.RBPractitioner.Text = "Date Range and Staff Name"
        Me.RBPractitioner.UseVisualStyleBackColor = False
        '
        'RBPatient
        '
        Me.RBPatient.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBPatient.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBPatient.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBPatient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBPatient.Location = New System.Drawing.Point(6, 48)
        Me.RBPatient.Name = "RBPatient"
        Me.RBPatient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBPatient.Size = New System.Drawing.Size(229, 19)
        Me.RBPatient.TabIndex = 1
        Me.RBPatient.TabStop = True
        Me.RBPatient.Text = "Date Range and Client Name"
        Me.RBPatient.UseVisualStyleBackColor = False
        '
        'RBDate
        '
        Me.RBDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RBDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.RBDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RBDate.Location = New System.Drawing.Point(6, 24)
        Me.RBDate.Name = "RBDate"
        Me.RBDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RBDate.Size = New System.Drawing.Size(178, 19)
        Me.RBDate.TabIndex = 0
        Me.RBDate.TabStop = True
        Me.RBDate.Text = "Date Range Only"
        Me.RBDate.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(68, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "End Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(2, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Start Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EnStart
        '
        Me.EnStart.Location = New System.Drawing.Point(75, 106)
        Me.EnStart.Name = "EnStart"
        Me.EnStart.Size = New System.Drawing.Size(205, 20)
        Me.EnStart.TabIndex = 3
        '
        'EnEnd
        '
        Me.EnEnd.Location = New System.Drawing.Point(75, 136)
        Me.EnEnd.Name = "EnEnd"
        Me.EnEnd.Size = New System.Drawing.Size(205, 20)
        Me.EnEnd.TabIndex = 4
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(210, 290)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 10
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
        Me.PBCancel.Location = New System.Drawing.Point(144, 290)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 9
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBView
        '
        Me.PBView.AccessibleDescription = "Print Preview"
        Me.PBView.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBView.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBView.Image = CType(resources.GetObject("PBView.Image"), System.Drawing.Image)
        Me.PBView.Location = New System.Drawing.Point(78, 290)
        Me.PBView.Name = "PBView"
        Me.PBView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBView.Size = New System.Drawing.Size(63, 39)
        Me.PBView.TabIndex = 8
        Me.PBView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBView.UseVisualStyleBackColor = False
        '
        'PBPrint
        '
        Me.PBPrint.AccessibleDescription = "Print"
        Me.PBPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPrint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPrint.Image = CType(resources.GetObject("PBPrint.Image"), System.Drawing.Image)
        Me.PBPrint.Location = New System.Drawing.Point(12, 290)
        Me.PBPrint.Name = "PBPrint"
        Me.PBPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrint.Size = New System.Drawing.Size(63, 39)
        Me.PBPrint.TabIndex = 7
        Me.PBPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBPrint.UseVisualStyleBackColor = False
        '
        'FmPat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(284, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBView)
        Me.Controls.Add(Me.PBPrint)
        Me.Controls.Add(Me.EnEnd)
        Me.Controls.Add(Me.EnStart)
        Me.Controls.Add(Me.FPractitioner)
        Me.Controls.Add(Me.FPatient)
        Me.Controls.Add(Me.Frame3D1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmPat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Client History Report"
        Me.FPractitioner.ResumeLayout(False)
        Me.FPatient.ResumeLayout(False)
        Me.Frame3D1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
