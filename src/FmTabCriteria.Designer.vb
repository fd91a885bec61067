<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FmTabCriteria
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

    Public WithEvents PBPrev As System.Windows.Forms.Button
    Public WithEvents PBDone As System.Windows.Forms.Button
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBProtocol As System.Windows.Forms.CheckBox
    Friend WithEvents CBDropDowns As System.Windows.Forms.CheckBox
    Friend WithEvents GSearchType As System.Windows.Forms.GroupBox
    Friend WithEvents RBBodyArea As System.Windows.Forms.RadioButton
    Friend WithEvents RBMuscles As System.Windows.Forms.RadioButton
    Friend WithEvents RBMuscleGroups As System.Windows.Forms.RadioButton
    Friend WithEvents RBBodyAreaPicture As System.Windows.Forms.RadioButton
    Friend WithEvents GSearchResults As System.Windows.Forms.GroupBox
    Friend WithEvents RBList As System.Windows.Forms.RadioButton
    Friend WithEvents RBPicName As System.Windows.Forms.RadioButton
    Friend WithEvents RBPic As System.Windows.Forms.RadioButton
    Friend WithEvents GName As System.Windows.Forms.GroupBox
    Friend WithEvents RBAnatomical As System.Windows.Forms.RadioButton
    Friend WithEvents RBCommon As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmTabCriteria))
        Me.PBPrev = New System.Windows.Forms.Button
        Me.PBDone = New System.Windows.Forms.Button
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CBProtocol = New System.Windows.Forms.CheckBox
        Me.CBDropDowns = New System.Windows.Forms.CheckBox
        Me.GSearchType = New System.Windows.Forms.GroupBox
        Me.RBBodyAreaPicture = New System.Windows.Forms.RadioButton
        Me.RBMuscleGroups = New System.Windows.Forms.RadioButton
        Me.RBMuscles = New System.Windows.Forms.RadioButton
        Me.RBBodyArea = New System.Windows.Forms.RadioButton
        Me.GSearchResults = New System.Windows.Forms.GroupBox
        Me.RBPic = New System.Windows.Forms.RadioButton
        Me.RBPicName = New System.Windows.Forms.RadioButton
        Me.RBList = New System.Windows.Forms.RadioButton
        Me.GName = New System.Windows.Forms.GroupBox
        Me.RBCommon = New System.Windows.Forms.RadioButton
        Me.RBAnatomical = New System.Windows.Forms.RadioButton
        Me.GSearchType.SuspendLayout()
        Me.GSearchResults.SuspendLayout()
        Me.GName.SuspendLayout()
        Me.SuspendLayout()
        '
        'PBPrev
        '
        Me.PBPrev.AccessibleDescription = "Back"
        Me.PBPrev.BackColor = System.Drawing.SystemColors.Control
        Me.PBPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBPrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBPrev.Image = CType(resources.GetObject("PBPrev.Image"), System.Drawing.Image)
        Me.PBPrev.Location = New System.Drawing.Point(644, 483)
        Me.PBPrev.Name = "PBPrev"
        Me.PBPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrev.Size = New System.Drawing.Size(63, 39)
        Me.PBPrev.TabIndex = 14
        Me.PBPrev.UseVisualStyleBackColor = False
        '
        'PBDone
        '
        Me.PBDone.AccessibleDescription = "Done"
        Me.PBDone.BackColor = System.Drawing.SystemColors.Control
        Me.PBDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDone.Image = CType(resources.GetObject("PBDone.Image"), System.Drawing.Image)
        Me.PBDone.Location = New System.Drawing.Point(716, 483)
        Me.PBDone.Name = "PBDone"
        Me.PBDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDone.Size = New System.Drawing.Size(63, 39)
        Me.PBDone.TabIndex = 15
        Me.PBDone.UseVisualStyleBackColor = False
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(518, 484)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 13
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
        Me.PBCancel.Location = New System.Drawing.Point(444, 484)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 23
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
        Me.PBOK.Location = New System.Drawing.Point(372, 484)
        Me.PBOK.Name = "PBOK"
        Me.PBOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOK.Size = New System.Drawing.Size(63, 39)
        Me.PBOK.TabIndex = 11
        Me.PBOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(758, 18)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Choose the search criteria that will be displayed on the tab. "
        '
        'CBProtocol
        '
        Me.CBProtocol.Location = New System.Drawing.Point(16, 482)
        Me.CBProtocol.Name = "CBProtocol"
        Me.CBProtocol.Size = New System.Drawing.Size(342, 18)
        Me.CBProtocol.TabIndex = 9
        Me.CBProtocol.Text = "Use this tab for Protocol searches instead of Exercise searches"
        '
        'CBDropDowns
        '
        Me.CBDropDowns.Location = New System.Drawing.Point(16, 504)
        Me.CBDropDowns.Name = "CBDropDowns"
        Me.CBDropDowns.Size = New System.Drawing.Size(296, 18)
        Me.CBDropDowns.TabIndex = 10
        Me.CBDropDowns.Text = "Use Drop Down lists instead of checkboxes on the tab"
        '
        'GSearchType
        '
        Me.GSearchType.Controls.Add(Me.RBBodyAreaPicture)
        Me.GSearchType.Controls.Add(Me.RBMuscleGroups)
        Me.GSearchType.Controls.Add(Me.RBMuscles)
        Me.GSearchType.Controls.Add(Me.RBBodyArea)
        Me.GSearchType.Location = New System.Drawing.Point(14, 352)
        Me.GSearchType.Name = "GSearchType"
        Me.GSearchType.Size = New System.Drawing.Size(200, 116)
        Me.GSearchType.TabIndex = 23
        Me.GSearchType.TabStop = False
        Me.GSearchType.Text = "Additional Search Types:"
        '
        'RBBodyAreaPicture
        '
        Me.RBBodyAreaPicture.Location = New System.Drawing.Point(14, 88)
        Me.RBBodyAreaPicture.Name = "RBBodyAreaPicture"
        Me.RBBodyAreaPicture.Size = New System.Drawing.Size(158, 20)
        Me.RBBodyAreaPicture.TabIndex = 3
        Me.RBBodyAreaPicture.Text = "Use the Body Area Picture"
        '
        'RBMuscleGroups
        '
        Me.RBMuscleGroups.Location = New System.Drawing.Point(14, 65)
        Me.RBMuscleGroups.Name = "RBMuscleGroups"
        Me.RBMuscleGroups.Size = New System.Drawing.Size(180, 20)
        Me.RBMuscleGroups.TabIndex = 2
        Me.RBMuscleGroups.Text = "Use the Muscle Groups Search"
        '
        'RBMuscles
        '
        Me.RBMuscles.Location = New System.Drawing.Point(14, 41)
        Me.RBMuscles.Name = "RBMuscles"
        Me.RBMuscles.Size = New System.Drawing.Size(140, 22)
        Me.RBMuscles.TabIndex = 1
        Me.RBMuscles.Text = "Use the Muscle Search "
        '
        'RBBodyArea
        '
        Me.RBBodyArea.Checked = True
        Me.RBBodyArea.Location = New System.Drawing.Point(14, 20)
        Me.RBBodyArea.Name = "RBBodyArea"
        Me.RBBodyArea.Size = New System.Drawing.Size(158, 20)
        Me.RBBodyArea.TabIndex = 0
        Me.RBBodyArea.TabStop = True
        Me.RBBodyArea.Text = "Only use the above criteria"
        '
        'GSearchResults
        '
        Me.GSearchResults.Controls.Add(Me.RBPic)
        Me.GSearchResults.Controls.Add(Me.RBPicName)
        Me.GSearchResults.Controls.Add(Me.RBList)
        Me.GSearchResults.Location = New System.Drawing.Point(222, 387)
        Me.GSearchResults.Name = "GSearchResults"
        Me.GSearchResults.Size = New System.Drawing.Size(146, 82)
        Me.GSearchResults.TabIndex = 24
        Me.GSearchResults.TabStop = False
        Me.GSearchResults.Text = "Default Search Results:"
        '
        'RBPic
        '
        Me.RBPic.Location = New System.Drawing.Point(6, 62)
        Me.RBPic.Name = "RBPic"
        Me.RBPic.Size = New System.Drawing.Size(124, 14)
        Me.RBPic.TabIndex = 6
        Me.RBPic.Text = "Pictures w/o Names"
        '
        'RBPicName
        '
        Me.RBPicName.Location = New System.Drawing.Point(6, 40)
        Me.RBPicName.Name = "RBPicName"
        Me.RBPicName.Size = New System.Drawing.Size(116, 16)
        Me.RBPicName.TabIndex = 5
        Me.RBPicName.Text = "Pictures w/ Names"
        '
        'RBList
        '
        Me.RBList.Checked = True
        Me.RBList.Location = New System.Drawing.Point(6, 18)
        Me.RBList.Name = "RBList"
        Me.RBList.Size = New System.Drawing.Size(86, 16)
        Me.RBList.TabIndex = 4
        Me.RBList.TabStop = True
        Me.RBList.Text = "Exercise List"
        '
        'GName
        '
        Me.GName.Controls.Add(Me.RBCommon)
        Me.GName.Controls.Add(Me.RBAnatomical)
        Me.GName.Location = New System.Drawing.Point(374, 387)
        Me.GName.Name = "GName"
        Me.GName.Size = New System.Drawing.Size(150, 60)
        Me.GName.TabIndex = 25
        Me.GName.TabStop = False
        Me.GName.Text = "Default Exercise Name:"
        '
        'RBCommon
        '
        Me.RBCommon.Location = New System.Drawing.Point(10, 36)
        Me.RBCommon.Name = "RBCommon"
        Me.RBCommon.Size = New System.Drawing.Size(122, 16)
        Me.RBCommon.TabIndex = 8
        Me.RBCommon.Text = "Common Name"
        '
        'RBAnatomical
        '
        Me.RBAnatomical.Checked = True
        Me.RBAnatomical.Location = New System.Drawing.Point(10, 18)
        Me.RBAnatomical.Name = "RBAnatomical"
        Me.RBAnatomical.Size = New System.Drawing.Size(118, 14)
        Me.RBAnatomical.TabIndex = 7
        Me.RBAnatomical.TabStop = True
        Me.RBAnatomical.Text = "Anatomical Name"
        '
        'FmTabCriteria
        '
        Me.AcceptButton = Me.PBOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(784, 528)
        Me.ControlBox = False
        Me.Controls.Add(Me.GName)
        Me.Controls.Add(Me.GSearchResults)
        Me.Controls.Add(Me.GSearchType)
        Me.Controls.Add(Me.CBDropDowns)
        Me.Controls.Add(Me.CBProtocol)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBPrev)
        Me.Controls.Add(Me.PBDone)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmTabCriteria"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tab Criteria"
        Me.GSearchType.ResumeLayout(False)
        Me.GSearchResults.ResumeLayout(False)
        Me.GName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
