<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FmLeftRight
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

    Friend WithEvents IMPic As Leadtools.WinForms.RasterImageViewer
    Public WithEvents PBCancel As System.Windows.Forms.Button
    Public WithEvents PBBack As System.Windows.Forms.Button
    Public WithEvents PBNext As System.Windows.Forms.Button
    Public WithEvents PBFlip As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LNumber As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim MagnifyGlass1 As Leadtools.WinForms.RasterMagnifyGlass = New Leadtools.WinForms.RasterMagnifyGlass
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FmLeftRight))
        Me.IMPic = New Leadtools.WinForms.RasterImageViewer
        Me.PBCancel = New System.Windows.Forms.Button
        Me.PBBack = New System.Windows.Forms.Button
        Me.PBNext = New System.Windows.Forms.Button
        Me.PBFlip = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LNumber = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'IMPic
        '
        Me.IMPic.AnimateFloater = True
        Me.IMPic.AnimateRegion = True
        Me.IMPic.AutoDisposeImages = True
        Me.IMPic.AutoResetScaleFactor = True
        Me.IMPic.AutoResetScrollPosition = True
        Me.IMPic.AutoScroll = True
        Me.IMPic.BindingData = Nothing
        Me.IMPic.BindingLoadBitsPerPixel = 24
        Me.IMPic.BindingRasterCodecs = Nothing
        Me.IMPic.BindingSaveBitsPerPixel = 24
        Me.IMPic.BindingSaveImageFormat = Leadtools.RasterImageFormat.Jpeg
        Me.IMPic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IMPic.DoubleBuffer = True
        Me.IMPic.EnableScrollingInterface = False
        Me.IMPic.EnableTimer = False
        Me.IMPic.FloaterImage = Nothing
        Me.IMPic.FloaterPosition = New System.Drawing.Point(0, 0)
        Me.IMPic.FloaterVisible = True
        Me.IMPic.FrameColor = System.Drawing.Color.Black
        Me.IMPic.FrameShadowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IMPic.FrameShadowSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IMPic.FramesIsPartOfImage = True
        Me.IMPic.FrameSize = New System.Drawing.SizeF(0.0!, 0.0!)
        Me.IMPic.HorizontalAlignMode = Leadtools.RasterPaintAlignMode.Near
        Me.IMPic.Image = Nothing
        Me.IMPic.InteractiveMode = Leadtools.WinForms.RasterViewerInteractiveMode.Pan
        Me.IMPic.InteractiveRegionCombineMode = Leadtools.RasterRegionCombineMode.Set
        Me.IMPic.InteractiveRegionType = Leadtools.WinForms.RasterViewerInteractiveRegionType.Rectangle
        Me.IMPic.Location = New System.Drawing.Point(48, 12)
        MagnifyGlass1.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        MagnifyGlass1.BorderColor = System.Drawing.Color.Black
        MagnifyGlass1.BorderWidth = 1
        MagnifyGlass1.Crosshair = Leadtools.WinForms.RasterMagnifyGlassCrosshair.Fine
        MagnifyGlass1.CrosshairColor = System.Drawing.Color.Black
        MagnifyGlass1.CrosshairWidth = 1
        MagnifyGlass1.RoundRectangleEllipseSize = New System.Drawing.Size(20, 20)
        MagnifyGlass1.ScaleFactor = 2.0!
        MagnifyGlass1.Shape = Leadtools.WinForms.RasterMagnifyGlassShape.Ellipse
        MagnifyGlass1.Size = New System.Drawing.Size(150, 150)
        Me.IMPic.MagnifyGlass = MagnifyGlass1
        Me.IMPic.Name = "IMPic"
        Me.IMPic.ScaleFactor = 1.0R
        Me.IMPic.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.IMPic.Size = New System.Drawing.Size(198, 198)
        Me.IMPic.SizeMode = Leadtools.RasterPaintSizeMode.FitAlways
        Me.IMPic.SmallScrollChangeRatio = 20
        Me.IMPic.SourceRectangle = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.IMPic.TabIndex = 0
        Me.IMPic.Text = "PictureBox1"
        Me.IMPic.UseDpi = False
        Me.IMPic.VerticalAlignMode = Leadtools.RasterPaintAlignMode.Near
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
        Me.PBCancel.Location = New System.Drawing.Point(184, 286)
        Me.PBCancel.Name = "PBCancel"
        Me.PBCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBCancel.Size = New System.Drawing.Size(63, 39)
        Me.PBCancel.TabIndex = 6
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
        Me.PBBack.Location = New System.Drawing.Point(46, 286)
        Me.PBBack.Name = "PBBack"
        Me.PBBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBBack.Size = New System.Drawing.Size(63, 39)
        Me.PBBack.TabIndex = 4
        Me.PBBack.UseVisualStyleBackColor = False
        '
        'PBNext
        '
        Me.PBNext.AccessibleDescription = "Next"
        Me.PBNext.BackColor = System.Drawing.SystemColors.Control
        Me.PBNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBNext.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBNext.Image = CType(resources.GetObject("PBNext.Image"), System.Drawing.Image)
        Me.PBNext.Location = New System.Drawing.Point(116, 286)
        Me.PBNext.Name = "PBNext"
        Me.PBNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBNext.Size = New System.Drawing.Size(63, 39)
        Me.PBNext.TabIndex = 5
        Me.PBNext.UseVisualStyleBackColor = False
        '
        'PBFlip
        '
        Me.PBFlip.AccessibleDescription = "Reverse and Next"
        Me.PBFlip.BackColor = System.Drawing.SystemColors.Control
        Me.PBFlip.Cursor = System.Windows.Forms.Cursors.Default
        Me.PBFlip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBFlip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PBFlip.Location = New System.Drawing.Point(118, 240)
        Me.PBFlip.Name = "PBFlip"
        Me.PBFlip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PBFlip.Size = New System.Drawing.Size(63, 39)
        Me.PBFlip.TabIndex = 7
        Me.PBFlip.Text = "Reverse && Next"
        Me.PBFlip.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(88, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Default Picture to Right"
        '
        'LNumber
        '
        Me.LNumber.Location = New System.Drawing.Point(12, 244)
        Me.LNumber.Name = "LNumber"
        Me.LNumber.Size = New System.Drawing.Size(86, 16)
        Me.LNumber.TabIndex = 9
        '
        'FmLeftRight
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(292, 330)
        Me.ControlBox = False
        Me.Controls.Add(Me.LNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PBFlip)
        Me.Controls.Add(Me.PBCancel)
        Me.Controls.Add(Me.PBBack)
        Me.Controls.Add(Me.PBNext)
        Me.Controls.Add(Me.IMPic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FmLeftRight"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Picture Left Right"
        Me.ResumeLayout(False)

    End Sub
End Class
