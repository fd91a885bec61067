Option Strict Off
Option Explicit On
Partial Class FmAddTab4
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBPrev As System.Windows.Forms.Button
    Friend WithEvents PBAdd As System.Windows.Forms.Button
    Friend WithEvents PBDelete As System.Windows.Forms.Button
    Friend WithEvents LBCustom As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents PBDone As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAddTab4))
        Me.Label1 = New System.Windows.Forms.Label
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBPrev = New System.Windows.Forms.Button
        Me.PBAdd = New System.Windows.Forms.Button
        Me.PBDelete = New System.Windows.Forms.Button
        Me.LBCustom = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PBDone = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(758, 52)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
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
        Me.PBCancel.Location = New System.Drawing.Point(216, 486)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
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
        Me.PBPrev.TabIndex = 4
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
        'PBDone
        '
        Me.PBDone.AccessibleDescription = "Done"
        Me.PBDone.BackColor = System.Drawing.SystemColors.Control
        Me.PBDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDone.Image = CType(resources.GetObject("PBDone.Image"), System.Drawing.Image)
        Me.PBDone.Location = New System.Drawing.Point(710, 488)
        Me.PBDone.Name = "PBDone"
        Me.PBDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDone.Size = New System.Drawing.Size(63, 39)
        Me.PBDone.TabIndex = 5
        Me.PBDone.UseVisualStyleBackColor = False
        '
        'FmAddTab4
        '
        Me.AcceptButton = Me.PBDone
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(784, 528)
        Me.ControlBox = False
        Me.Controls.Add(Me.PBDone)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LBCustom)
        Me.Controls.Add(Me.PBDelete)
        Me.Controls.Add(Me.PBAdd)
        Me.Controls.Add(Me.PBPrev)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAddTab4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Tab Filter"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
