<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMTabName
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
    Public WithEvents PBOK As System.Windows.Forms.Button
    Public WithEvents PBNext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EnTabName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EnDescription As System.Windows.Forms.TextBox
    Public WithEvents PBCriteria As System.Windows.Forms.Button
    Public WithEvents PBFilter As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMTabName))
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOK = New System.Windows.Forms.Button
        Me.PBNext = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.EnTabName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.EnDescription = New System.Windows.Forms.TextBox
        Me.PBCriteria = New System.Windows.Forms.Button
        Me.PBFilter = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(238, 193)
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
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(164, 193)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 5
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBOK
        '
        Me.PBOK.AccessibleDescription = "Ok"
        Me.PBOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOK.Image = CType(resources.GetObject("PBOK.Image"), System.Drawing.Image)
        Me.PBOK.Location = New System.Drawing.Point(91, 193)
        Me.PBOK.Name = "PBOK"
        Me.PBOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOK.Size = New System.Drawing.Size(63, 39)
        Me.PBOK.TabIndex = 4
        Me.PBOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOK.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(314, 194)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 7
        Me.PBNext.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 16)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Name of Tab:"
        '
        'EnTabName
        '
        Me.EnTabName.Location = New System.Drawing.Point(96, 10)
        Me.EnTabName.Name = "EnTabName"
        Me.EnTabName.Size = New System.Drawing.Size(282, 20)
        Me.EnTabName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 18)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Tab Description:"
        '
        'EnDescription
        '
        Me.EnDescription.Location = New System.Drawing.Point(10, 64)
        Me.EnDescription.Multiline = True
        Me.EnDescription.Name = "EnDescription"
        Me.EnDescription.Size = New System.Drawing.Size(376, 64)
        Me.EnDescription.TabIndex = 1
        '
        'PBCriteria
        '
        Me.PBCriteria.AccessibleDescription = "Tab Criteria"
        Me.PBCriteria.BackColor = System.Drawing.SystemColors.Control
        Me.PBCriteria.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBCriteria.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCriteria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCriteria.Image = CType(resources.GetObject("PBCriteria.Image"), System.Drawing.Image)
        Me.PBCriteria.Location = New System.Drawing.Point(209, 138)
        Me.PBCriteria.Name = "PBCriteria"
        Me.PBCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCriteria.Size = New System.Drawing.Size(63, 39)
        Me.PBCriteria.TabIndex = 3
        Me.PBCriteria.UseVisualStyleBackColor = False
        '
        'PBFilter
        '
        Me.PBFilter.AccessibleDescription = "Tab Filter"
        Me.PBFilter.BackColor = System.Drawing.SystemColors.Control
        Me.PBFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBFilter.Image = CType(resources.GetObject("PBFilter.Image"), System.Drawing.Image)
        Me.PBFilter.Location = New System.Drawing.Point(121, 138)
        Me.PBFilter.Name = "PBFilter"
        Me.PBFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBFilter.Size = New System.Drawing.Size(63, 39)
        Me.PBFilter.TabIndex = 2
        Me.PBFilter.UseVisualStyleBackColor = False
        '
        'FMTabName
        '
        Me.AcceptButton = Me.PBOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(392, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.PBFilter)
        Me.Controls.Add(Me.PBCriteria)
        Me.Controls.Add(Me.EnDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EnTabName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBNext)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMTabName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Search Tab"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
