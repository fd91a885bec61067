<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmActivity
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
    Friend WithEvents LBActivity As System.Windows.Forms.ListBox

    Public WithEvents PBView As System.Windows.Forms.Button
    Public WithEvents PBPrint As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents EnEnd As System.Windows.Forms.DateTimePicker
    Public WithEvents EnStart As System.Windows.Forms.DateTimePicker
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmActivity))
        Me.PBHelp = New System.Windows.Forms.Button()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LBActivity = New System.Windows.Forms.ListBox()
        Me.PBView = New System.Windows.Forms.Button()
        Me.PBPrint = New System.Windows.Forms.Button()
        Me.EnEnd = New System.Windows.Forms.DateTimePicker()
        Me.EnStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(322, 300)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 6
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
        Me.PBCancel.Location = New System.Drawing.Point(246, 300)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 5
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "List of all activities by date:"
        '
        'LBActivity
        '
        Me.LBActivity.HorizontalScrollbar = True
        Me.LBActivity.Location = New System.Drawing.Point(6, 70)
        Me.LBActivity.Name = "LBActivity"
        Me.LBActivity.Size = New System.Drawing.Size(468, 225)
        Me.LBActivity.TabIndex = 8
        '
        'PBView
        '
        Me.PBView.AccessibleDescription = "Print Preview"
        Me.PBView.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBView.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBView.Image = CType(resources.GetObject("PBView.Image"), System.Drawing.Image)
        Me.PBView.Location = New System.Drawing.Point(172, 300)
        Me.PBView.Name = "PBView"
        Me.PBView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBView.Size = New System.Drawing.Size(63, 39)
        Me.PBView.TabIndex = 10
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
        Me.PBPrint.Location = New System.Drawing.Point(96, 300)
        Me.PBPrint.Name = "PBPrint"
        Me.PBPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrint.Size = New System.Drawing.Size(63, 39)
        Me.PBPrint.TabIndex = 9
        Me.PBPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBPrint.UseVisualStyleBackColor = False
        '
        'EnEnd
        '
        Me.EnEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EnEnd.Location = New System.Drawing.Point(242, 32)
        Me.EnEnd.Name = "EnEnd"
        Me.EnEnd.Size = New System.Drawing.Size(88, 20)
        Me.EnEnd.TabIndex = 25
        '
        'EnStart
        '
        Me.EnStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EnStart.Location = New System.Drawing.Point(242, 6)
        Me.EnStart.Name = "EnStart"
        Me.EnStart.Size = New System.Drawing.Size(88, 20)
        Me.EnStart.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(164, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(73, 19)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "End Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(158, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(79, 19)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Start Date:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FmActivity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(480, 340)
        Me.Controls.Add(Me.EnEnd)
        Me.Controls.Add(Me.EnStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PBView)
        Me.Controls.Add(Me.PBPrint)
        Me.Controls.Add(Me.LBActivity)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmActivity"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Activity Log"
        Me.ResumeLayout(False)

    End Sub
End Class
