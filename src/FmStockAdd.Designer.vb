<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmStockAdd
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
    Friend WithEvents EnDescription As System.Windows.Forms.TextBox
    Friend WithEvents EnComment As System.Windows.Forms.TextBox
    Friend WithEvents CBDefault As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmStockAdd))
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.EnDescription = New System.Windows.Forms.TextBox
        Me.EnComment = New System.Windows.Forms.TextBox
        Me.CBDefault = New System.Windows.Forms.CheckBox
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
        Me.PBHelp.Location = New System.Drawing.Point(407, 157)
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
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBCancel.Image = CType(resources.GetObject("PBCancel.Image"), System.Drawing.Image)
        Me.PBCancel.Location = New System.Drawing.Point(341, 157)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 4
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
        Me.PBOk.Location = New System.Drawing.Point(275, 157)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 3
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "Comment Description:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Comment:"
        '
        'EnDescription
        '
        Me.EnDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnDescription.Location = New System.Drawing.Point(135, 6)
        Me.EnDescription.MaxLength = 255
        Me.EnDescription.Name = "EnDescription"
        Me.EnDescription.Size = New System.Drawing.Size(604, 20)
        Me.EnDescription.TabIndex = 0
        '
        'EnComment
        '
        Me.EnComment.AcceptsReturn = True
        Me.EnComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnComment.Location = New System.Drawing.Point(4, 50)
        Me.EnComment.Multiline = True
        Me.EnComment.Name = "EnComment"
        Me.EnComment.Size = New System.Drawing.Size(736, 68)
        Me.EnComment.TabIndex = 1
        '
        'CBDefault
        '
        Me.CBDefault.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDefault.Location = New System.Drawing.Point(233, 128)
        Me.CBDefault.Name = "CBDefault"
        Me.CBDefault.Size = New System.Drawing.Size(278, 20)
        Me.CBDefault.TabIndex = 2
        Me.CBDefault.Text = "Automatically add this comment when printing"
        '
        'FmStockAdd
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(744, 198)
        Me.Controls.Add(Me.CBDefault)
        Me.Controls.Add(Me.EnComment)
        Me.Controls.Add(Me.EnDescription)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmStockAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Stock Comment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
