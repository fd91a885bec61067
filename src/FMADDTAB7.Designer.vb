<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmAddTab7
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImPic As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents LBList As System.Windows.Forms.CheckedListBox
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBBack As System.Windows.Forms.Button
    Public WithEvents PBDone As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAddTab7))
        Dim RasterMagnifyGlass1 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImPic = New Leadtools.WinForms.RasterImageViewer
        Me.LBList = New System.Windows.Forms.CheckedListBox
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBBack = New System.Windows.Forms.Button
        Me.PBDone = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(12, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(534, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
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
        Me.ImPic.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.ImPic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ImPic.DoubleBuffer = True
        Me.ImPic.EnableScrollingInterface = False
        Me.ImPic.EnableTimer = False
        Me.ImPic.FloaterImage = Nothing
        Me.ImPic.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.ImPic.FloaterVisible = True
        Me.ImPic.FrameColor = System.Drawing.Color.Black
        Me.ImPic.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ImPic.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.ImPic.FramesIsPartOfImage = True
        Me.ImPic.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.ImPic.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.ImPic.Image = Nothing
        Me.ImPic.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.ZoomTo
        Me.ImPic.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.ImPic.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.ImPic.Location = New System.Drawing.Point(393, 60)
        RasterMagnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass1.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.BorderWidth = 1
        RasterMagnifyGlass1.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.CrosshairWidth = 1
        RasterMagnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass1.ScaleFactor = 2.0!
        RasterMagnifyGlass1.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.Ellipse
        RasterMagnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me.ImPic.MagnifyGlass = RasterMagnifyGlass1
        Me.ImPic.Name = "ImPic"
        Me.ImPic.ScaleFactor = CType(1, Double)
        Me.ImPic.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ImPic.Size = New System.Drawing.Size(144, 144)
        Me.ImPic.SizeMode = Leadtools.RasterPaintSizeMode.Normal
        Me.ImPic.SmallScrollChangeRatio = 20
        Me.ImPic.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.ImPic.TabIndex = 2
        Me.ImPic.Text = "PictureBox1"
        Me.ImPic.UseDpi = False
        Me.ImPic.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'LBList
        '
        Me.LBList.BackColor = System.Drawing.Color.Silver
        Me.LBList.CheckOnClick = True
        Me.LBList.Location = New System.Drawing.Point(8, 50)
        Me.LBList.Name = "LBList"
        Me.LBList.Size = New System.Drawing.Size(370, 379)
        Me.LBList.TabIndex = 0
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
        Me.PBCancel.Location = New System.Drawing.Point(486, 434)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 3
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'PBBack
        '
        Me.PBBack.AccessibleDescription = "Back"
        Me.PBBack.BackColor = System.Drawing.SystemColors.Control
        Me.PBBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBBack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBBack.Image = CType(resources.GetObject("PBBack.Image"), System.Drawing.Image)
        Me.PBBack.Location = New System.Drawing.Point(354, 434)
        Me.PBBack.Name = "PBBack"
        Me.PBBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBBack.Size = New System.Drawing.Size(63, 39)
        Me.PBBack.TabIndex = 1
        Me.PBBack.UseVisualStyleBackColor = False
        '
        'PBDone
        '
        Me.PBDone.AccessibleDescription = "Done"
        Me.PBDone.BackColor = System.Drawing.SystemColors.Control
        Me.PBDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBDone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBDone.Image = CType(resources.GetObject("PBDone.Image"), System.Drawing.Image)
        Me.PBDone.Location = New System.Drawing.Point(420, 434)
        Me.PBDone.Name = "PBDone"
        Me.PBDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBDone.Size = New System.Drawing.Size(63, 39)
        Me.PBDone.TabIndex = 2
        Me.PBDone.UseVisualStyleBackColor = False
        '
        'FmAddTab7
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(552, 476)
        Me.Controls.Add(Me.PBDone)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBBack)
        Me.Controls.Add(Me.LBList)
        Me.Controls.Add(Me.ImPic)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAddTab7"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Custom Search Tab"
        Me.ResumeLayout(False)

    End Sub

End Class
