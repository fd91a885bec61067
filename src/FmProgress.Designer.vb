<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmProgress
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

    Friend WithEvents LStatus As System.Windows.Forms.Label
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Friend WithEvents TX As TXTextControl.TextControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LStatus = New System.Windows.Forms.Label()
        Me.PBar = New System.Windows.Forms.ProgressBar()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.TX = New TXTextControl.TextControl()
        Me.SuspendLayout()
        '
        'LStatus
        '
        Me.LStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LStatus.ForeColor = System.Drawing.Color.Black
        Me.LStatus.Location = New System.Drawing.Point(12, 9)
        Me.LStatus.Name = "LStatus"
        Me.LStatus.Size = New System.Drawing.Size(356, 21)
        Me.LStatus.TabIndex = 0
        Me.LStatus.Text = "Creating the exercise program."
        '
        'PBar
        '
        Me.PBar.Location = New System.Drawing.Point(12, 36)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(356, 23)
        Me.PBar.TabIndex = 1
        '
        'PBCancel
        '
        Me.PBCancel.AccessibleDescription = "Cancel"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.Location = New System.Drawing.Point(159, 68)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.Size = New System.Drawing.Size(63, 25)
        Me.PBCancel.TabIndex = 2
        Me.PBCancel.Text = "Cancel"
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'TX
        '
        Me.TX.Location = New System.Drawing.Point(300, 68)
        Me.TX.Name = "TX"
        Me.TX.Size = New System.Drawing.Size(60, 25)
        Me.TX.TabIndex = 3
        Me.TX.Visible = False
        '
        'FmProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(380, 102)
        Me.Controls.Add(Me.TX)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBar)
        Me.Controls.Add(Me.LStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Emailing Exercise Program"
        Me.ResumeLayout(False)

    End Sub
End Class
