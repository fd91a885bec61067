<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmAddPra
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAddPra))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EnEmail = New System.Windows.Forms.TextBox
        Me.EnPract = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LClientCopies = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'EnEmail
        '
        Me.EnEmail.AcceptsReturn = True
        Me.EnEmail.BackColor = System.Drawing.Color.White
        Me.EnEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnEmail.Location = New System.Drawing.Point(78, 45)
        Me.EnEmail.MaxLength = 50
        Me.EnEmail.Name = "EnEmail"
        Me.EnEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnEmail.Size = New System.Drawing.Size(253, 25)
        Me.EnEmail.TabIndex = 1
        '
        'EnPract
        '
        Me.EnPract.AcceptsReturn = True
        Me.EnPract.BackColor = System.Drawing.Color.White
        Me.EnPract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnPract.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EnPract.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnPract.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EnPract.Location = New System.Drawing.Point(78, 9)
        Me.EnPract.MaxLength = 50
        Me.EnPract.Name = "EnPract"
        Me.EnPract.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EnPract.Size = New System.Drawing.Size(253, 25)
        Me.EnPract.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(73, 36)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Email (Optional):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LClientCopies
        '
        Me.LClientCopies.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LClientCopies.Cursor = System.Windows.Forms.Cursors.Default
        Me.LClientCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LClientCopies.ForeColor = System.Drawing.Color.Black
        Me.LClientCopies.Location = New System.Drawing.Point(27, 12)
        Me.LClientCopies.Name = "LClientCopies"
        Me.LClientCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LClientCopies.Size = New System.Drawing.Size(49, 21)
        Me.LClientCopies.TabIndex = 4
        Me.LClientCopies.Text = "Name:"
        Me.LClientCopies.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(228, 84)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 4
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
        Me.PBCancel.Location = New System.Drawing.Point(136, 84)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(44, 84)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 2
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'FmAddPra
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(334, 128)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.EnEmail)
        Me.Controls.Add(Me.EnPract)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LClientCopies)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(336, 82)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAddPra"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Staff"
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents EnEmail As System.Windows.Forms.TextBox
    Public WithEvents EnPract As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LClientCopies As System.Windows.Forms.Label
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Friend WithEvents PBOk As System.Windows.Forms.Button
End Class
