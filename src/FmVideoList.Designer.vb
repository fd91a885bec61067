<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmVideoList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PBOk = New System.Windows.Forms.Button()
        Me.GRExList = New System.Windows.Forms.DataGridView()
        Me.GRNotes = New System.Windows.Forms.DataGridView()
        CType(Me.GRExList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PBOk
        '
        Me.PBOk.Location = New System.Drawing.Point(360, 426)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.Size = New System.Drawing.Size(80, 39)
        Me.PBOk.TabIndex = 0
        Me.PBOk.Text = "OK"
        Me.PBOk.UseVisualStyleBackColor = True
        '
        'GRExList
        '
        Me.GRExList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GRExList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GRExList.Location = New System.Drawing.Point(12, 12)
        Me.GRExList.Name = "GRExList"
        Me.GRExList.Size = New System.Drawing.Size(261, 435)
        Me.GRExList.TabIndex = 1
        '
        'GRNotes
        '
        Me.GRNotes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GRNotes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GRNotes.Location = New System.Drawing.Point(294, 12)
        Me.GRNotes.Name = "GRNotes"
        Me.GRNotes.Size = New System.Drawing.Size(487, 408)
        Me.GRNotes.TabIndex = 2
        '
        'FmVideoList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(793, 469)
        Me.Controls.Add(Me.GRNotes)
        Me.Controls.Add(Me.GRExList)
        Me.Controls.Add(Me.PBOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmVideoList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Video List"
        CType(Me.GRExList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PBOk As System.Windows.Forms.Button
    Friend WithEvents GRExList As System.Windows.Forms.DataGridView
    Friend WithEvents GRNotes As System.Windows.Forms.DataGridView
End Class
