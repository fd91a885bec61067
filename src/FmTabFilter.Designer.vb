<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmTabFilter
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PBNext As System.Windows.Forms.Button
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBOK As System.Windows.Forms.Button
    Public WithEvents PBPrev As System.Windows.Forms.Button
    Friend WithEvents PBAdd As System.Windows.Forms.Button
    Friend WithEvents PBDelete As System.Windows.Forms.Button
    Friend WithEvents LBCustom As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmTabFilter))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBNext = New System.Windows.Forms.Button
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOK = New System.Windows.Forms.Button
        Me.PBPrev = New System.Windows.Forms.Button
        Me.PBAdd = New System.Windows.Forms.Button
        Me.PBDelete = New System.Windows.Forms.Button
        Me.LBCustom = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(758, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(710, 488)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 7
        Me.PBNext.UseVisualStyleBackColor = False
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(430, 488)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 5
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
        Me.PBCancel.Location = New System.Drawing.Point(356, 488)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 4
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
        Me.PBOK.Location = New System.Drawing.Point(284, 488)
        Me.PBOK.Name = "PBOK"
        Me.PBOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOK.Size = New System.Drawing.Size(63, 39)
        Me.PBOK.TabIndex = 3
        Me.PBOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOK.UseVisualStyleBackColor = False
        '
        'PBPrev
        '
        Me.PBPrev.AccessibleDescription = "Back"
        Me.PBPrev.BackColor = System.Drawing.SystemColors.Control
        Me.PBPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPrev.Image = CType(resources.GetObject("PBPrev.Image"), System.Drawing.Image)
        Me.PBPrev.Location = New System.Drawing.Point(640, 488)
        Me.PBPrev.Name = "PBPrev"
        Me.PBPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrev.Size = New System.Drawing.Size(63, 39)
        Me.PBPrev.TabIndex = 6
        Me.PBPrev.UseVisualStyleBackColor = False
        '
        'PBAdd
        '
        Me.PBAdd.AccessibleDescription = "Add"
        Me.PBAdd.Image = CType(resources.GetObject("PBAdd.Image"), System.Drawing.Image)
        Me.PBAdd.Location = New System.Drawing.Point(36, 499)
        Me.PBAdd.Name = "PBAdd"
        Me.PBAdd.Size = New System.Drawing.Size(60, 26)
        Me.PBAdd.TabIndex = 1
        '
        'PBDelete
        '
        Me.PBDelete.AccessibleDescription = "Delete"
        Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
        Me.PBDelete.Location = New System.Drawing.Point(110, 499)
        Me.PBDelete.Name = "PBDelete"
        Me.PBDelete.Size = New System.Drawing.Size(60, 26)
        Me.PBDelete.TabIndex = 2
        '
        'LBCustom
        '
        Me.LBCustom.CheckOnClick = True
        Me.LBCustom.Location = New System.Drawing.Point(18, 335)
        Me.LBCustom.Name = "LBCustom"
        Me.LBCustom.Size = New System.Drawing.Size(178, 154)
        Me.LBCustom.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(20, 315)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 20)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Custom Search Criteria:"
        '
        'FmTabFilter
        '
        Me.AcceptButton = Me.PBOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(784, 528)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LBCustom)
        Me.Controls.Add(Me.PBDelete)
        Me.Controls.Add(Me.PBAdd)
        Me.Controls.Add(Me.PBPrev)
        Me.Controls.Add(Me.PBNext)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOK)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmTabFilter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Tab Filter"
        Me.ResumeLayout(False)

    End Sub
End Class
