<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmProgressMsg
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

    Friend WithEvents LMsg As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LMsg
        '
        Me.LMsg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LMsg.ForeColor = System.Drawing.Color.Black
        Me.LMsg.Location = New System.Drawing.Point(12, 12)
        Me.LMsg.Name = "LMsg"
        Me.LMsg.Size = New System.Drawing.Size(336, 48)
        Me.LMsg.TabIndex = 0
        Me.LMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FmProgressMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(360, 72)
        Me.ControlBox = False
        Me.Controls.Add(Me.LMsg)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmProgressMsg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please Wait"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
