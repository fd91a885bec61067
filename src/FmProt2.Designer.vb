<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmProt2
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmProt2))
        Dim magnifyGlass22 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LBSelect = New System.Windows.Forms.ListBox
        Me.TB = New Selvotro.CTabControlCustom
        Me.PBDown = New System.Windows.Forms.Button
        Me.PBUp = New System.Windows.Forms.Button
        Me.PBDelete = New System.Windows.Forms.Button
        Me.PBHelp = New System.Windows.Forms.Button
        Me.PBOk = New System.Windows.Forms.Button
        Me.MMenu = New System.Windows.Forms.ContextMenu
        Me.ABWarmUp = New System.Windows.Forms.MenuItem
        Me.ABWorkout = New System.Windows.Forms.MenuItem
        Me.ABCoolDown = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.ABFavorites = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.ABViewEdit = New System.Windows.Forms.MenuItem
        Me.ABRemove = New System.Windows.Forms.MenuItem
        Me.ABMoveUp = New System.Windows.Forms.MenuItem
        Me.ABMoveDown = New System.Windows.Forms.MenuItem
        Me.GPicHolder = New System.Windows.Forms.GroupBox
        Me.ImPic = New Leadtools.WinForms.RasterImageViewer
        Me.SuspendLayout()
        '
        'LBSelect
        '
        Me.LBSelect.AllowDrop = True
        Me.LBSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBSelect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBSelect.ItemHeight = 16
        Me.LBSelect.Location = New System.Drawing.Point(5, 3)
        Me.LBSelect.Name = "LBSelect"
        Me.LBSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBSelect.Size = New System.Drawing.Size(550, 98)
        Me.LBSelect.TabIndex = 0
        '
        'TB
        '
        Me.TB.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB.Location = New System.Drawing.Point(-2, 108)
        Me.TB.Multiline = True
        Me.TB.Name = "TB"
        Me.TB.SelectedIndex = 0
        Me.TB.Size = New System.Drawing.Size(790, 362)
        Me.TB.TabIndex = 89
        '
        'PBDown
        '
        Me.PBDown.AccessibleDescription = "Down"
        Me.PBDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDown.Image = CType(resources.GetObject("PBDown.Image"), System.Drawing.Image)
        Me.PBDown.Location = New System.Drawing.Point(558, 77)
        Me.PBDown.Name = "PBDown"
        Me.PBDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDown.Size = New System.Drawing.Size(26, 26)
        Me.PBDown.TabIndex = 3
        Me.PBDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBDown.UseVisualStyleBackColor = False
        '
        'PBUp
        '
        Me.PBUp.AccessibleDescription = "Up"
        Me.PBUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBUp.Image = CType(resources.GetObject("PBUp.Image"), System.Drawing.Image)
        Me.PBUp.Location = New System.Drawing.Point(558, 3)
        Me.PBUp.Name = "PBUp"
        Me.PBUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBUp.Size = New System.Drawing.Size(26, 26)
        Me.PBUp.TabIndex = 1
        Me.PBUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBUp.UseVisualStyleBackColor = False
        '
        'PBDelete
        '
        Me.PBDelete.AccessibleDescription = "Remove"
        Me.PBDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDelete.Image = CType(resources.GetObject("PBDelete.Image"), System.Drawing.Image)
        Me.PBDelete.Location = New System.Drawing.Point(558, 33)
        Me.PBDelete.Name = "PBDelete"
        Me.PBDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDelete.Size = New System.Drawing.Size(63, 39)
        Me.PBDelete.TabIndex = 2
        Me.PBDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBDelete.UseVisualStyleBackColor = False
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(720, 58)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 5
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'PBOk
        '
        Me.PBOk.AccessibleDescription = "Ok"
        Me.PBOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBOk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBOk.Image = CType(resources.GetObject("PBOk.Image"), System.Drawing.Image)
        Me.PBOk.Location = New System.Drawing.Point(720, 12)
        Me.PBOk.Name = "PBOk"
        Me.PBOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBOk.Size = New System.Drawing.Size(63, 39)
        Me.PBOk.TabIndex = 4
        Me.PBOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBOk.UseVisualStyleBackColor = False
        '
        'MMenu
        '
        Me.MMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ABWarmUp, Me.ABWorkout, Me.ABCoolDown, Me.MenuItem1, Me.ABFavorites, Me.MenuItem2, Me.ABViewEdit, Me.ABRemove, Me.ABMoveUp, Me.ABMoveDown})
        '
        'ABWarmUp
        '
        Me.ABWarmUp.Index = 0
        Me.ABWarmUp.Text = "Warm Up"
        '
        'ABWorkout
        '
        Me.ABWorkout.Index = 1
        Me.ABWorkout.Text = "Workout"
        '
        'ABCoolDown
        '
        Me.ABCoolDown.Index = 2
        Me.ABCoolDown.Text = "Cool Down"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'ABFavorites
        '
        Me.ABFavorites.Index = 4
        Me.ABFavorites.Text = "Add to Favorites"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'ABViewEdit
        '
        Me.ABViewEdit.Index = 6
        Me.ABViewEdit.Text = "View/Edit"
        '
        'ABRemove
        '
        Me.ABRemove.Index = 7
        Me.ABRemove.Text = "Remove"
        '
        'ABMoveUp
        '
        Me.ABMoveUp.Index = 8
        Me.ABMoveUp.Text = "Move Up"
        '
        'ABMoveDown
        '
        Me.ABMoveDown.Index = 9
        Me.ABMoveDown.Text = "Move Down"
        '
        'GPicHolder
        '
        Me.GPicHolder.Location = New System.Drawing.Point(627, 3)
        Me.GPicHolder.Name = "GPicHolder"
        Me.GPicHolder.Size = New System.Drawing.Size(87, 87)
        Me.GPicHolder.TabIndex = 170
        Me.GPicHolder.TabStop = False
        '
        'ImPic
        '
        Me.ImPic.AnimateFloater = True
        Me.ImPic.AnimateRegion = True
        Me.ImPic.AutoDisposeImages = True
        Me.ImPic.AutoResetScaleFactor = True
        Me.ImPic.AutoResetScrollPosition = True
        Me.ImPic.AutoScroll = True
        Me.ImPic.BindingData = Nothing
        Me.ImPic.BindingLoadBitsPerPixel = 24
        Me.ImPic.BindingRasterCodecs = Nothing
        Me.ImPic.BindingSaveBitsPerPixel = 24
        Me.ImPic.BindingSaveImageFormat = CType(10, Leadtools.RasterImageFormat)
        Me.ImPic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ImPic.DoubleBuffer = True
        Me.ImPic.EnableScrollingInterface = False
        Me.ImPic.EnableTimer = False
        Me.ImPic.FloaterImage = Nothing
        Me.ImPic.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.ImPic.FloaterVisible = True
        Me.ImPic.FrameColor = System.Drawing.Color.Black
        Me.ImPic.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ImPic.FrameShadowSize = New System.Drawing.SizeF(0, 0)
        Me.ImPic.FramesIsPartOfImage = True
        Me.ImPic.FrameSize = New System.Drawing.SizeF(0, 0)
        Me.ImPic.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.ImPic.Image = Nothing
        Me.ImPic.InteractiveMode = CType(3, Leadtools.WinForms.RasterViewerInteractiveMode)
        Me.ImPic.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.ImPic.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.ImPic.Location = New System.Drawing.Point(627, 10)
        magnifyGlass22.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        magnifyGlass22.BorderColor = System.Drawing.Color.Black
        magnifyGlass22.BorderWidth = 1
        magnifyGlass22.Crosshair = CType(1, Leadtools.WinForms.RasterMagnifyGlassCrosshair)
        magnifyGlass22.CrosshairColor = System.Drawing.Color.Black
        magnifyGlass22.CrosshairWidth = 1
        magnifyGlass22.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        magnifyGlass22.ScaleFactor = 2
        magnifyGlass22.Shape = CType(2, Leadtools.WinForms.RasterMagnifyGlassShape)
        magnifyGlass22.Size = New System.Drawing.Size(150, 150)
        Me.ImPic.MagnifyGlass = magnifyGlass22
        Me.ImPic.Name = "ImPic"
        Me.ImPic.ScaleFactor = 1
        Me.ImPic.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ImPic.Size = New System.Drawing.Size(87, 87)
        Me.ImPic.SizeMode = CType(2, Leadtools.RasterPaintSizeMode)
        Me.ImPic.SmallScrollChangeRatio = 20
        Me.ImPic.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.ImPic.TabIndex = 171
        Me.ImPic.Text = "PictureBox1"
        Me.ImPic.UseDpi = False
        Me.ImPic.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.ImPic.Visible = False
        '
        'FmProt2
        '
        Me.AcceptButton = Me.PBOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(789, 468)
        Me.Controls.Add(Me.ImPic)
        Me.Controls.Add(Me.GPicHolder)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.PBOk)
        Me.Controls.Add(Me.PBDown)
        Me.Controls.Add(Me.PBUp)
        Me.Controls.Add(Me.PBDelete)
        Me.Controls.Add(Me.TB)
        Me.Controls.Add(Me.LBSelect)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmProt2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Protocol Exercises"
        Me.ResumeLayout(False)

    End Sub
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents LBSelect As System.Windows.Forms.ListBox
    Friend WithEvents TB As Selvotro.CTabControlCustom
    Public WithEvents PBDown As System.Windows.Forms.Button
    Public WithEvents PBUp As System.Windows.Forms.Button
    Public WithEvents PBDelete As System.Windows.Forms.Button
    Public WithEvents PBHelp As System.Windows.Forms.Button
    Friend WithEvents MMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ABWarmUp As System.Windows.Forms.MenuItem
    Friend WithEvents ABWorkout As System.Windows.Forms.MenuItem
    Friend WithEvents ABCoolDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ABFavorites As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ABViewEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ABRemove As System.Windows.Forms.MenuItem
    Friend WithEvents ABMoveUp As System.Windows.Forms.MenuItem
    Friend WithEvents ABMoveDown As System.Windows.Forms.MenuItem
    Friend WithEvents GPicHolder As System.Windows.Forms.GroupBox
    Friend WithEvents ImPic As Leadtools.WinForms.RasterImageViewer
    Public WithEvents PBOk As System.Windows.Forms.Button
#End Region
End Class
