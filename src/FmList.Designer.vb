<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmList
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

    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents CmList As System.Windows.Forms.ComboBox
    Public WithEvents CmLanguage As System.Windows.Forms.ComboBox
    Public WithEvents LBList As System.Windows.Forms.ListBox
    Public WithEvents PBAdd As System.Windows.Forms.Button
    Public WithEvents PBEdit As System.Windows.Forms.Button
    Public WithEvents PBDelete As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmList = New System.Windows.Forms.ComboBox()
        Me.CmLanguage = New System.Windows.Forms.ComboBox()
        Me.LBList = New System.Windows.Forms.ListBox()
        Me.PBAdd = New System.Windows.Forms.Button()
        Me.PBEdit = New System.Windows.Forms.Button()
        Me.PBDelete = New System.Windows.Forms.Button()
        Me.PBCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "List:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmList
        '
        Me.CmList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmList.Location = New System.Drawing.Point(92, 8)
        Me.CmList.Name = "CmList"
        Me.CmList.Size = New System.Drawing.Size(200, 21)
        Me.CmList.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Language:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmLanguage
        '
        Me.CmLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmLanguage.Location = New System.Drawing.Point(92, 36)
        Me.CmLanguage.Name = "CmLanguage"
        Me.CmLanguage.Size = New System.Drawing.Size(200, 21)
        Me.CmLanguage.TabIndex = 3
        '
        'LBList
        '
        Me.LBList.HorizontalScrollbar = True
        Me.LBList.Location = New System.Drawing.Point(6, 66)
        Me.LBList.Name = "LBList"
        Me.LBList.Size = New System.Drawing.Size(286, 212)
        Me.LBList.TabIndex = 4
        '
        'PBAdd
        '
        Me.PBAdd.AccessibleDescription = "Add"
        Me.PBAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBAdd.Location = New System.Drawing.Point(6, 288)
        Me.PBAdd.Name = "PBAdd"
        Me.PBAdd.Size = New System.Drawing.Size(63, 25)
        Me.PBAdd.TabIndex = 5
        Me.PBAdd.Text = "Add"
        Me.PBAdd.UseVisualStyleBackColor = False
        '
        'PBEdit
        '
        Me.PBEdit.AccessibleDescription = "Edit"
        Me.PBEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBEdit.Location = New System.Drawing.Point(80, 288)
        Me.PBEdit.Name = "PBEdit"
        Me.PBEdit.Size = New System.Drawing.Size(63, 25)
        Me.PBEdit.TabIndex = 6
        Me.PBEdit.Text = "Edit"
        Me.PBEdit.UseVisualStyleBackColor = False
        '
        'PBDelete
        '
        Me.PBDelete.AccessibleDescription = "Delete"
        Me.PBDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDelete.Location = New System.Drawing.Point(154, 288)
        Me.PBDelete.Name = "PBDelete"
        Me.PBDelete.Size = New System.Drawing.Size(63, 25)
        Me.PBDelete.TabIndex = 7
        Me.PBDelete.Text = "Delete"
        Me.PBDelete.UseVisualStyleBackColor = False
        '
        'PBCancel
        '
        Me.PBCancel.AccessibleDescription = "Done"
        Me.PBCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.PBCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBCancel.Location = New System.Drawing.Point(229, 288)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.Size = New System.Drawing.Size(63, 25)
        Me.PBCancel.TabIndex = 8
        Me.PBCancel.Text = "Done"
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'FmList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(298, 320)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBDelete)
        Me.Controls.Add(Me.PBEdit)
        Me.Controls.Add(Me.PBAdd)
        Me.Controls.Add(Me.LBList)
        Me.Controls.Add(Me.CmLanguage)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmList)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Lists"
        Me.ResumeLayout(False)

    End Sub
End Class
