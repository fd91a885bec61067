<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmAquatics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim RasterMagnifyGlass1 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass2 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass3 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass4 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass5 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass6 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass7 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim RasterMagnifyGlass8 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmAquatics))
        Me.PBPrev = New System.Windows.Forms.Button
        Me.PBNext = New System.Windows.Forms.Button
        Me.PBCancel = New System.Windows.Forms.Button
        Me.CB1 = New System.Windows.Forms.CheckBox
        Me.IM1 = New Leadtools.WinForms.RasterImageViewer
        Me.IM2 = New Leadtools.WinForms.RasterImageViewer
        Me.IM3 = New Leadtools.WinForms.RasterImageViewer
        Me.IM4 = New Leadtools.WinForms.RasterImageViewer
        Me.VS1 = New System.Windows.Forms.VScrollBar
        Me.VS2 = New System.Windows.Forms.VScrollBar
        Me.VS3 = New System.Windows.Forms.VScrollBar
        Me.VS4 = New System.Windows.Forms.VScrollBar
        Me.CB2 = New System.Windows.Forms.CheckBox
        Me.CB3 = New System.Windows.Forms.CheckBox
        Me.CB4 = New System.Windows.Forms.CheckBox
        Me.CB8 = New System.Windows.Forms.CheckBox
        Me.CB7 = New System.Windows.Forms.CheckBox
        Me.CB6 = New System.Windows.Forms.CheckBox
        Me.VS8 = New System.Windows.Forms.VScrollBar
        Me.VS7 = New System.Windows.Forms.VScrollBar
        Me.VS6 = New System.Windows.Forms.VScrollBar
        Me.VS5 = New System.Windows.Forms.VScrollBar
        Me.IM8 = New Leadtools.WinForms.RasterImageViewer
        Me.IM7 = New Leadtools.WinForms.RasterImageViewer
        Me.IM6 = New Leadtools.WinForms.RasterImageViewer
        Me.IM5 = New Leadtools.WinForms.RasterImageViewer
        Me.CB5 = New System.Windows.Forms.CheckBox
        Me.L1 = New System.Windows.Forms.Label
        Me.L2 = New System.Windows.Forms.Label
        Me.L3 = New System.Windows.Forms.Label
        Me.L4 = New System.Windows.Forms.Label
        Me.L5 = New System.Windows.Forms.Label
        Me.L6 = New System.Windows.Forms.Label
        Me.L7 = New System.Windows.Forms.Label
        Me.L8 = New System.Windows.Forms.Label
        Me.PBHelp = New System.Windows.Forms.Button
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
        Me.PBPrev.Location = New System.Drawing.Point(606, 421)
        Me.PBPrev.Name = "PBPrev"
        Me.PBPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBPrev.Size = New System.Drawing.Size(63, 39)
        Me.PBPrev.TabIndex = 9
        Me.PBPrev.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(676, 421)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 10
        Me.PBNext.UseVisualStyleBackColor = False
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
        Me.PBCancel.Location = New System.Drawing.Point(423, 421)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 8
        Me.PBCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBCancel.UseVisualStyleBackColor = False
        '
        'CB1
        '
        Me.CB1.AutoSize = True
        Me.CB1.ForeColor = System.Drawing.Color.Black
        Me.CB1.Location = New System.Drawing.Point(25, 151)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(105, 17)
        Me.CB1.TabIndex = 11
        Me.CB1.Text = "Do Not Add Line"
        Me.CB1.UseVisualStyleBackColor = True
        '
        'IM1
        '
        Me.IM1.AnimateFloater = True
        Me.IM1.AnimateRegion = True
        Me.IM1.AutoDisposeImages = True
        Me.IM1.AutoResetScaleFactor = True
        Me.IM1.AutoResetScrollPosition = True
        Me.IM1.AutoScroll = True
        Me.IM1.BindingData = Nothing
        Me.IM1.BindingLoadBitsPerPixel = 24
        Me.IM1.BindingRasterCodecs = Nothing
        Me.IM1.BindingSaveBitsPerPixel = 24
        Me.IM1.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM1.DoubleBuffer = True
        Me.IM1.EnableScrollingInterface = False
        Me.IM1.EnableTimer = False
        Me.IM1.FloaterImage = Nothing
        Me.IM1.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM1.FloaterVisible = True
        Me.IM1.FrameColor = System.Drawing.Color.Black
        Me.IM1.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM1.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM1.FramesIsPartOfImage = True
        Me.IM1.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM1.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM1.Image = Nothing
        Me.IM1.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM1.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM1.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM1.Location = New System.Drawing.Point(12, 12)
        RasterMagnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass1.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.BorderWidth = 1
        RasterMagnifyGlass1.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass1.CrosshairWidth = 1
        RasterMagnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass1.ScaleFactor = 2.0!
        RasterMagnifyGlass1.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me.IM1.MagnifyGlass = RasterMagnifyGlass1
        Me.IM1.Name = "IM1"
        Me.IM1.ScaleFactor = 1.0R
        Me.IM1.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM1.Size = New System.Drawing.Size(133, 133)
        Me.IM1.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM1.SmallScrollChangeRatio = 20
        Me.IM1.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM1.TabIndex = 60
        Me.IM1.Text = "PictureBox1"
        Me.IM1.UseDpi = False
        Me.IM1.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'IM2
        '
        Me.IM2.AnimateFloater = True
        Me.IM2.AnimateRegion = True
        Me.IM2.AutoDisposeImages = True
        Me.IM2.AutoResetScaleFactor = True
        Me.IM2.AutoResetScrollPosition = True
        Me.IM2.AutoScroll = True
        Me.IM2.BindingData = Nothing
        Me.IM2.BindingLoadBitsPerPixel = 24
        Me.IM2.BindingRasterCodecs = Nothing
        Me.IM2.BindingSaveBitsPerPixel = 24
        Me.IM2.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM2.DoubleBuffer = True
        Me.IM2.EnableScrollingInterface = False
        Me.IM2.EnableTimer = False
        Me.IM2.FloaterImage = Nothing
        Me.IM2.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM2.FloaterVisible = True
        Me.IM2.FrameColor = System.Drawing.Color.Black
        Me.IM2.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM2.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM2.FramesIsPartOfImage = True
        Me.IM2.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM2.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM2.Image = Nothing
        Me.IM2.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM2.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM2.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM2.Location = New System.Drawing.Point(192, 12)
        RasterMagnifyGlass2.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass2.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass2.BorderWidth = 1
        RasterMagnifyGlass2.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass2.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass2.CrosshairWidth = 1
        RasterMagnifyGlass2.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass2.ScaleFactor = 2.0!
        RasterMagnifyGlass2.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass2.Size = New System.Drawing.Size(150, 150)
        Me.IM2.MagnifyGlass = RasterMagnifyGlass2
        Me.IM2.Name = "IM2"
        Me.IM2.ScaleFactor = 1.0R
        Me.IM2.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM2.Size = New System.Drawing.Size(139, 133)
        Me.IM2.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM2.SmallScrollChangeRatio = 20
        Me.IM2.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM2.TabIndex = 61
        Me.IM2.Text = "PictureBox1"
        Me.IM2.UseDpi = False
        Me.IM2.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'IM3
        '
        Me.IM3.AnimateFloater = True
        Me.IM3.AnimateRegion = True
        Me.IM3.AutoDisposeImages = True
        Me.IM3.AutoResetScaleFactor = True
        Me.IM3.AutoResetScrollPosition = True
        Me.IM3.AutoScroll = True
        Me.IM3.BindingData = Nothing
        Me.IM3.BindingLoadBitsPerPixel = 24
        Me.IM3.BindingRasterCodecs = Nothing
        Me.IM3.BindingSaveBitsPerPixel = 24
        Me.IM3.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM3.DoubleBuffer = True
        Me.IM3.EnableScrollingInterface = False
        Me.IM3.EnableTimer = False
        Me.IM3.FloaterImage = Nothing
        Me.IM3.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM3.FloaterVisible = True
        Me.IM3.FrameColor = System.Drawing.Color.Black
        Me.IM3.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM3.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM3.FramesIsPartOfImage = True
        Me.IM3.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM3.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM3.Image = Nothing
        Me.IM3.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM3.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM3.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM3.Location = New System.Drawing.Point(378, 12)
        RasterMagnifyGlass3.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass3.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass3.BorderWidth = 1
        RasterMagnifyGlass3.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass3.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass3.CrosshairWidth = 1
        RasterMagnifyGlass3.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass3.ScaleFactor = 2.0!
        RasterMagnifyGlass3.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass3.Size = New System.Drawing.Size(150, 150)
        Me.IM3.MagnifyGlass = RasterMagnifyGlass3
        Me.IM3.Name = "IM3"
        Me.IM3.ScaleFactor = 1.0R
        Me.IM3.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM3.Size = New System.Drawing.Size(139, 133)
        Me.IM3.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM3.SmallScrollChangeRatio = 20
        Me.IM3.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM3.TabIndex = 62
        Me.IM3.Text = "PictureBox1"
        Me.IM3.UseDpi = False
        Me.IM3.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'IM4
        '
        Me.IM4.AnimateFloater = True
        Me.IM4.AnimateRegion = True
        Me.IM4.AutoDisposeImages = True
        Me.IM4.AutoResetScaleFactor = True
        Me.IM4.AutoResetScrollPosition = True
        Me.IM4.AutoScroll = True
        Me.IM4.BindingData = Nothing
        Me.IM4.BindingLoadBitsPerPixel = 24
        Me.IM4.BindingRasterCodecs = Nothing
        Me.IM4.BindingSaveBitsPerPixel = 24
        Me.IM4.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM4.DoubleBuffer = True
        Me.IM4.EnableScrollingInterface = False
        Me.IM4.EnableTimer = False
        Me.IM4.FloaterImage = Nothing
        Me.IM4.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM4.FloaterVisible = True
        Me.IM4.FrameColor = System.Drawing.Color.Black
        Me.IM4.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM4.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM4.FramesIsPartOfImage = True
        Me.IM4.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM4.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM4.Image = Nothing
        Me.IM4.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM4.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM4.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM4.Location = New System.Drawing.Point(564, 12)
        RasterMagnifyGlass4.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass4.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass4.BorderWidth = 1
        RasterMagnifyGlass4.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass4.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass4.CrosshairWidth = 1
        RasterMagnifyGlass4.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass4.ScaleFactor = 2.0!
        RasterMagnifyGlass4.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass4.Size = New System.Drawing.Size(150, 150)
        Me.IM4.MagnifyGlass = RasterMagnifyGlass4
        Me.IM4.Name = "IM4"
        Me.IM4.ScaleFactor = 1.0R
        Me.IM4.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM4.Size = New System.Drawing.Size(139, 133)
        Me.IM4.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM4.SmallScrollChangeRatio = 20
        Me.IM4.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM4.TabIndex = 63
        Me.IM4.Text = "PictureBox1"
        Me.IM4.UseDpi = False
        Me.IM4.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'VS1
        '
        Me.VS1.Location = New System.Drawing.Point(148, 12)
        Me.VS1.Name = "VS1"
        Me.VS1.Size = New System.Drawing.Size(19, 133)
        Me.VS1.TabIndex = 64
        '
        'VS2
        '
        Me.VS2.Location = New System.Drawing.Point(334, 12)
        Me.VS2.Name = "VS2"
        Me.VS2.Size = New System.Drawing.Size(19, 133)
        Me.VS2.TabIndex = 65
        '
        'VS3
        '
        Me.VS3.Location = New System.Drawing.Point(520, 12)
        Me.VS3.Name = "VS3"
        Me.VS3.Size = New System.Drawing.Size(19, 133)
        Me.VS3.TabIndex = 66
        '
        'VS4
        '
        Me.VS4.Location = New System.Drawing.Point(706, 12)
        Me.VS4.Name = "VS4"
        Me.VS4.Size = New System.Drawing.Size(19, 133)
        Me.VS4.TabIndex = 67
        '
        'CB2
        '
        Me.CB2.AutoSize = True
        Me.CB2.ForeColor = System.Drawing.Color.Black
        Me.CB2.Location = New System.Drawing.Point(214, 151)
        Me.CB2.Name = "CB2"
        Me.CB2.Size = New System.Drawing.Size(105, 17)
        Me.CB2.TabIndex = 68
        Me.CB2.Text = "Do Not Add Line"
        Me.CB2.UseVisualStyleBackColor = True
        '
        'CB3
        '
        Me.CB3.AutoSize = True
        Me.CB3.ForeColor = System.Drawing.Color.Black
        Me.CB3.Location = New System.Drawing.Point(393, 151)
        Me.CB3.Name = "CB3"
        Me.CB3.Size = New System.Drawing.Size(105, 17)
        Me.CB3.TabIndex = 69
        Me.CB3.Text = "Do Not Add Line"
        Me.CB3.UseVisualStyleBackColor = True
        '
        'CB4
        '
        Me.CB4.AutoSize = True
        Me.CB4.ForeColor = System.Drawing.Color.Black
        Me.CB4.Location = New System.Drawing.Point(581, 151)
        Me.CB4.Name = "CB4"
        Me.CB4.Size = New System.Drawing.Size(105, 17)
        Me.CB4.TabIndex = 70
        Me.CB4.Text = "Do Not Add Line"
        Me.CB4.UseVisualStyleBackColor = True
        '
        'CB8
        '
        Me.CB8.AutoSize = True
        Me.CB8.ForeColor = System.Drawing.Color.Black
        Me.CB8.Location = New System.Drawing.Point(581, 351)
        Me.CB8.Name = "CB8"
        Me.CB8.Size = New System.Drawing.Size(105, 17)
        Me.CB8.TabIndex = 82
        Me.CB8.Text = "Do Not Add Line"
        Me.CB8.UseVisualStyleBackColor = True
        '
        'CB7
        '
        Me.CB7.AutoSize = True
        Me.CB7.ForeColor = System.Drawing.Color.Black
        Me.CB7.Location = New System.Drawing.Point(393, 351)
        Me.CB7.Name = "CB7"
        Me.CB7.Size = New System.Drawing.Size(105, 17)
        Me.CB7.TabIndex = 81
        Me.CB7.Text = "Do Not Add Line"
        Me.CB7.UseVisualStyleBackColor = True
        '
        'CB6
        '
        Me.CB6.AutoSize = True
        Me.CB6.ForeColor = System.Drawing.Color.Black
        Me.CB6.Location = New System.Drawing.Point(214, 351)
        Me.CB6.Name = "CB6"
        Me.CB6.Size = New System.Drawing.Size(105, 17)
        Me.CB6.TabIndex = 80
        Me.CB6.Text = "Do Not Add Line"
        Me.CB6.UseVisualStyleBackColor = True
        '
        'VS8
        '
        Me.VS8.Location = New System.Drawing.Point(706, 212)
        Me.VS8.Name = "VS8"
        Me.VS8.Size = New System.Drawing.Size(19, 133)
        Me.VS8.TabIndex = 79
        '
        'VS7
        '
        Me.VS7.Location = New System.Drawing.Point(520, 212)
        Me.VS7.Name = "VS7"
        Me.VS7.Size = New System.Drawing.Size(19, 133)
        Me.VS7.TabIndex = 78
        '
        'VS6
        '
        Me.VS6.Location = New System.Drawing.Point(334, 212)
        Me.VS6.Name = "VS6"
        Me.VS6.Size = New System.Drawing.Size(19, 133)
        Me.VS6.TabIndex = 77
        '
        'VS5
        '
        Me.VS5.Location = New System.Drawing.Point(148, 212)
        Me.VS5.Name = "VS5"
        Me.VS5.Size = New System.Drawing.Size(19, 133)
        Me.VS5.TabIndex = 76
        '
        'IM8
        '
        Me.IM8.AnimateFloater = True
        Me.IM8.AnimateRegion = True
        Me.IM8.AutoDisposeImages = True
        Me.IM8.AutoResetScaleFactor = True
        Me.IM8.AutoResetScrollPosition = True
        Me.IM8.AutoScroll = True
        Me.IM8.BindingData = Nothing
        Me.IM8.BindingLoadBitsPerPixel = 24
        Me.IM8.BindingRasterCodecs = Nothing
        Me.IM8.BindingSaveBitsPerPixel = 24
        Me.IM8.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM8.DoubleBuffer = True
        Me.IM8.EnableScrollingInterface = False
        Me.IM8.EnableTimer = False
        Me.IM8.FloaterImage = Nothing
        Me.IM8.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM8.FloaterVisible = True
        Me.IM8.FrameColor = System.Drawing.Color.Black
        Me.IM8.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM8.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM8.FramesIsPartOfImage = True
        Me.IM8.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM8.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM8.Image = Nothing
        Me.IM8.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM8.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM8.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM8.Location = New System.Drawing.Point(564, 212)
        RasterMagnifyGlass5.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass5.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass5.BorderWidth = 1
        RasterMagnifyGlass5.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass5.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass5.CrosshairWidth = 1
        RasterMagnifyGlass5.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass5.ScaleFactor = 2.0!
        RasterMagnifyGlass5.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass5.Size = New System.Drawing.Size(150, 150)
        Me.IM8.MagnifyGlass = RasterMagnifyGlass5
        Me.IM8.Name = "IM8"
        Me.IM8.ScaleFactor = 1.0R
        Me.IM8.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM8.Size = New System.Drawing.Size(139, 133)
        Me.IM8.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM8.SmallScrollChangeRatio = 20
        Me.IM8.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM8.TabIndex = 75
        Me.IM8.Text = "PictureBox1"
        Me.IM8.UseDpi = False
        Me.IM8.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'IM7
        '
        Me.IM7.AnimateFloater = True
        Me.IM7.AnimateRegion = True
        Me.IM7.AutoDisposeImages = True
        Me.IM7.AutoResetScaleFactor = True
        Me.IM7.AutoResetScrollPosition = True
        Me.IM7.AutoScroll = True
        Me.IM7.BindingData = Nothing
        Me.IM7.BindingLoadBitsPerPixel = 24
        Me.IM7.BindingRasterCodecs = Nothing
        Me.IM7.BindingSaveBitsPerPixel = 24
        Me.IM7.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM7.DoubleBuffer = True
        Me.IM7.EnableScrollingInterface = False
        Me.IM7.EnableTimer = False
        Me.IM7.FloaterImage = Nothing
        Me.IM7.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM7.FloaterVisible = True
        Me.IM7.FrameColor = System.Drawing.Color.Black
        Me.IM7.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM7.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM7.FramesIsPartOfImage = True
        Me.IM7.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM7.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM7.Image = Nothing
        Me.IM7.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM7.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM7.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM7.Location = New System.Drawing.Point(378, 212)
        RasterMagnifyGlass6.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass6.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass6.BorderWidth = 1
        RasterMagnifyGlass6.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass6.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass6.CrosshairWidth = 1
        RasterMagnifyGlass6.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass6.ScaleFactor = 2.0!
        RasterMagnifyGlass6.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass6.Size = New System.Drawing.Size(150, 150)
        Me.IM7.MagnifyGlass = RasterMagnifyGlass6
        Me.IM7.Name = "IM7"
        Me.IM7.ScaleFactor = 1.0R
        Me.IM7.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM7.Size = New System.Drawing.Size(139, 133)
        Me.IM7.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM7.SmallScrollChangeRatio = 20
        Me.IM7.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM7.TabIndex = 74
        Me.IM7.Text = "PictureBox1"
        Me.IM7.UseDpi = False
        Me.IM7.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'IM6
        '
        Me.IM6.AnimateFloater = True
        Me.IM6.AnimateRegion = True
        Me.IM6.AutoDisposeImages = True
        Me.IM6.AutoResetScaleFactor = True
        Me.IM6.AutoResetScrollPosition = True
        Me.IM6.AutoScroll = True
        Me.IM6.BindingData = Nothing
        Me.IM6.BindingLoadBitsPerPixel = 24
        Me.IM6.BindingRasterCodecs = Nothing
        Me.IM6.BindingSaveBitsPerPixel = 24
        Me.IM6.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM6.DoubleBuffer = True
        Me.IM6.EnableScrollingInterface = False
        Me.IM6.EnableTimer = False
        Me.IM6.FloaterImage = Nothing
        Me.IM6.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM6.FloaterVisible = True
        Me.IM6.FrameColor = System.Drawing.Color.Black
        Me.IM6.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM6.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM6.FramesIsPartOfImage = True
        Me.IM6.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM6.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM6.Image = Nothing
        Me.IM6.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM6.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM6.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM6.Location = New System.Drawing.Point(192, 212)
        RasterMagnifyGlass7.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass7.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass7.BorderWidth = 1
        RasterMagnifyGlass7.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass7.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass7.CrosshairWidth = 1
        RasterMagnifyGlass7.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass7.ScaleFactor = 2.0!
        RasterMagnifyGlass7.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass7.Size = New System.Drawing.Size(150, 150)
        Me.IM6.MagnifyGlass = RasterMagnifyGlass7
        Me.IM6.Name = "IM6"
        Me.IM6.ScaleFactor = 1.0R
        Me.IM6.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM6.Size = New System.Drawing.Size(139, 133)
        Me.IM6.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM6.SmallScrollChangeRatio = 20
        Me.IM6.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM6.TabIndex = 73
        Me.IM6.Text = "PictureBox1"
        Me.IM6.UseDpi = False
        Me.IM6.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'IM5
        '
        Me.IM5.AnimateFloater = True
        Me.IM5.AnimateRegion = True
        Me.IM5.AutoDisposeImages = True
        Me.IM5.AutoResetScaleFactor = True
        Me.IM5.AutoResetScrollPosition = True
        Me.IM5.AutoScroll = True
        Me.IM5.BindingData = Nothing
        Me.IM5.BindingLoadBitsPerPixel = 24
        Me.IM5.BindingRasterCodecs = Nothing
        Me.IM5.BindingSaveBitsPerPixel = 24
        Me.IM5.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IM5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IM5.DoubleBuffer = True
        Me.IM5.EnableScrollingInterface = False
        Me.IM5.EnableTimer = False
        Me.IM5.FloaterImage = Nothing
        Me.IM5.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IM5.FloaterVisible = True
        Me.IM5.FrameColor = System.Drawing.Color.Black
        Me.IM5.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IM5.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM5.FramesIsPartOfImage = True
        Me.IM5.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IM5.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IM5.Image = Nothing
        Me.IM5.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.None
        Me.IM5.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IM5.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IM5.Location = New System.Drawing.Point(12, 212)
        RasterMagnifyGlass8.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        RasterMagnifyGlass8.BorderColor = System.Drawing.Color.Black
        RasterMagnifyGlass8.BorderWidth = 1
        RasterMagnifyGlass8.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        RasterMagnifyGlass8.CrosshairColor = System.Drawing.Color.Black
        RasterMagnifyGlass8.CrosshairWidth = 1
        RasterMagnifyGlass8.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        RasterMagnifyGlass8.ScaleFactor = 2.0!
        RasterMagnifyGlass8.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.RoundRectangle
        RasterMagnifyGlass8.Size = New System.Drawing.Size(150, 150)
        Me.IM5.MagnifyGlass = RasterMagnifyGlass8
        Me.IM5.Name = "IM5"
        Me.IM5.ScaleFactor = 1.0R
        Me.IM5.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IM5.Size = New System.Drawing.Size(133, 133)
        Me.IM5.SizeMode = Leadtools.RasterPaintSizeMode.Stretch
        Me.IM5.SmallScrollChangeRatio = 20
        Me.IM5.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IM5.TabIndex = 72
        Me.IM5.Text = "PictureBox1"
        Me.IM5.UseDpi = False
        Me.IM5.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
        '
        'CB5
        '
        Me.CB5.AutoSize = True
        Me.CB5.ForeColor = System.Drawing.Color.Black
        Me.CB5.Location = New System.Drawing.Point(25, 351)
        Me.CB5.Name = "CB5"
        Me.CB5.Size = New System.Drawing.Size(105, 17)
        Me.CB5.TabIndex = 71
        Me.CB5.Text = "Do Not Add Line"
        Me.CB5.UseVisualStyleBackColor = True
        '
        'L1
        '
        Me.L1.ForeColor = System.Drawing.Color.Black
        Me.L1.Location = New System.Drawing.Point(-1, 171)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(167, 37)
        Me.L1.TabIndex = 83
        Me.L1.Text = "Label1"
        '
        'L2
        '
        Me.L2.ForeColor = System.Drawing.Color.Black
        Me.L2.Location = New System.Drawing.Point(192, 171)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(161, 37)
        Me.L2.TabIndex = 84
        Me.L2.Text = "Label2"
        '
        'L3
        '
        Me.L3.ForeColor = System.Drawing.Color.Black
        Me.L3.Location = New System.Drawing.Point(378, 171)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(166, 37)
        Me.L3.TabIndex = 85
        Me.L3.Text = "Label3"
        '
        'L4
        '
        Me.L4.ForeColor = System.Drawing.Color.Black
        Me.L4.Location = New System.Drawing.Point(561, 171)
        Me.L4.Name = "L4"
        Me.L4.Size = New System.Drawing.Size(168, 37)
        Me.L4.TabIndex = 86
        Me.L4.Text = "Label4"
        '
        'L5
        '
        Me.L5.ForeColor = System.Drawing.Color.Black
        Me.L5.Location = New System.Drawing.Point(3, 371)
        Me.L5.Name = "L5"
        Me.L5.Size = New System.Drawing.Size(164, 37)
        Me.L5.TabIndex = 87
        Me.L5.Text = "Label5"
        '
        'L6
        '
        Me.L6.ForeColor = System.Drawing.Color.Black
        Me.L6.Location = New System.Drawing.Point(192, 371)
        Me.L6.Name = "L6"
        Me.L6.Size = New System.Drawing.Size(164, 37)
        Me.L6.TabIndex = 88
        Me.L6.Text = "Label6"
        '
        'L7
        '
        Me.L7.ForeColor = System.Drawing.Color.Black
        Me.L7.Location = New System.Drawing.Point(375, 371)
        Me.L7.Name = "L7"
        Me.L7.Size = New System.Drawing.Size(154, 37)
        Me.L7.TabIndex = 89
        Me.L7.Text = "Label7"
        '
        'L8
        '
        Me.L8.ForeColor = System.Drawing.Color.Black
        Me.L8.Location = New System.Drawing.Point(561, 371)
        Me.L8.Name = "L8"
        Me.L8.Size = New System.Drawing.Size(154, 37)
        Me.L8.TabIndex = 90
        Me.L8.Text = "Label8"
        '
        'PBHelp
        '
        Me.PBHelp.AccessibleDescription = "Help"
        Me.PBHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PBHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBHelp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBHelp.Image = CType(resources.GetObject("PBHelp.Image"), System.Drawing.Image)
        Me.PBHelp.Location = New System.Drawing.Point(492, 421)
        Me.PBHelp.Name = "PBHelp"
        Me.PBHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBHelp.Size = New System.Drawing.Size(63, 39)
        Me.PBHelp.TabIndex = 91
        Me.PBHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PBHelp.UseVisualStyleBackColor = False
        '
        'FmAquatics
        '
        Me.AcceptButton = Me.PBNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.PBCancel
        Me.ClientSize = New System.Drawing.Size(745, 463)
        Me.Controls.Add(Me.PBHelp)
        Me.Controls.Add(Me.L8)
        Me.Controls.Add(Me.L7)
        Me.Controls.Add(Me.L6)
        Me.Controls.Add(Me.L5)
        Me.Controls.Add(Me.L4)
        Me.Controls.Add(Me.L3)
        Me.Controls.Add(Me.L2)
        Me.Controls.Add(Me.L1)
        Me.Controls.Add(Me.CB8)
        Me.Controls.Add(Me.CB7)
        Me.Controls.Add(Me.CB6)
        Me.Controls.Add(Me.VS8)
        Me.Controls.Add(Me.VS7)
        Me.Controls.Add(Me.VS6)
        Me.Controls.Add(Me.VS5)
        Me.Controls.Add(Me.IM8)
        Me.Controls.Add(Me.IM7)
        Me.Controls.Add(Me.IM6)
        Me.Controls.Add(Me.IM5)
        Me.Controls.Add(Me.CB5)
        Me.Controls.Add(Me.CB4)
        Me.Controls.Add(Me.CB3)
        Me.Controls.Add(Me.CB2)
        Me.Controls.Add(Me.VS4)
        Me.Controls.Add(Me.VS3)
        Me.Controls.Add(Me.VS2)
        Me.Controls.Add(Me.VS1)
        Me.Controls.Add(Me.IM4)
        Me.Controls.Add(Me.IM3)
        Me.Controls.Add(Me.IM2)
        Me.Controls.Add(Me.IM1)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.PBPrev)
        Me.Controls.Add(Me.PBNext)
        Me.Controls.Add(Me.PBCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmAquatics"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Convert Exercises to Aquatics"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PBPrev As System.Windows.Forms.Button
    Public WithEvents PBNext As System.Windows.Forms.Button
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Friend WithEvents CB1 As System.Windows.Forms.CheckBox
    Friend WithEvents IM1 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents IM2 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents IM3 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents IM4 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents VS1 As System.Windows.Forms.VScrollBar
    Friend WithEvents VS2 As System.Windows.Forms.VScrollBar
    Friend WithEvents VS3 As System.Windows.Forms.VScrollBar
    Friend WithEvents VS4 As System.Windows.Forms.VScrollBar
    Friend WithEvents CB2 As System.Windows.Forms.CheckBox
    Friend WithEvents CB3 As System.Windows.Forms.CheckBox
    Friend WithEvents CB4 As System.Windows.Forms.CheckBox
    Friend WithEvents CB8 As System.Windows.Forms.CheckBox
    Friend WithEvents CB7 As System.Windows.Forms.CheckBox
    Friend WithEvents CB6 As System.Windows.Forms.CheckBox
    Friend WithEvents VS8 As System.Windows.Forms.VScrollBar
    Friend WithEvents VS7 As System.Windows.Forms.VScrollBar
    Friend WithEvents VS6 As System.Windows.Forms.VScrollBar
    Friend WithEvents VS5 As System.Windows.Forms.VScrollBar
    Friend WithEvents IM8 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents IM7 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents IM6 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents IM5 As Leadtools.WinForms.RasterImageViewer
    Friend WithEvents CB5 As System.Windows.Forms.CheckBox
    Friend WithEvents L1 As System.Windows.Forms.Label
    Friend WithEvents L2 As System.Windows.Forms.Label
    Friend WithEvents L3 As System.Windows.Forms.Label
    Friend WithEvents L4 As System.Windows.Forms.Label
    Friend WithEvents L5 As System.Windows.Forms.Label
    Friend WithEvents L6 As System.Windows.Forms.Label
    Friend WithEvents L7 As System.Windows.Forms.Label
    Friend WithEvents L8 As System.Windows.Forms.Label
    Public WithEvents PBHelp As System.Windows.Forms.Button
End Class
