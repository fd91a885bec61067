' Stand-in for LEADTOOLS, namespace Leadtools.WinForms (see README, Stand-ins): the picture viewer and thumbnail list
' controls, drawn with System.Drawing over Windows Forms controls.
Imports System.Drawing.Drawing2D

Namespace Leadtools.WinForms

	Public Enum RasterViewerInteractiveMode
		None = 0
		Pan = 1
		CenterAt = 2
		ZoomTo = 3
		Scroll = 4
	End Enum

	Public Enum RasterViewerInteractiveRegionType
		None = 0
		Rectangle = 1
	End Enum

	Public Enum RasterMagnifyGlassCrosshair
		None = 0
		Fine = 1
		Cross = 2
	End Enum

	Public Enum RasterMagnifyGlassShape
		Rectangle = 0
		RoundRectangle = 1
		Ellipse = 2
	End Enum

	Public Enum RasterImageListSelectionMode
		None = 0
		[Single] = 1
	End Enum

	''' <summary>Settings of the viewer's magnifying glass, which is never switched on here; kept only.</summary>
	Public Class RasterMagnifyGlass
		Public Property Border3DStyle As Border3DStyle
		Public Property BorderColor As Color
		Public Property BorderWidth As Integer
		Public Property Crosshair As RasterMagnifyGlassCrosshair
		Public Property CrosshairColor As Color
		Public Property CrosshairWidth As Integer
		Public Property RoundRectangleEllipseSize As Size
		Public Property ScaleFactor As Single
		Public Property Shape As RasterMagnifyGlassShape
		Public Property Size As Size
	End Class

	''' <summary>
	''' Shows a RasterImage, scaled by SizeMode and ScaleFactor from the top-left, with scroll bars when it is larger
	''' (AutoScroll). Repaints when the image it shows changes. The Paint event comes after the picture is drawn.
	''' </summary>
	Public Class RasterImageViewer
		Inherits ScrollableControl

		Private _image As RasterImage
		Private _sizeMode As RasterPaintSizeMode = RasterPaintSizeMode.Normal
		Private _scaleFactor As Double = 1
		Private _borderStyle As System.Windows.Forms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D

		Public Sub New()
			SetStyle(ControlStyles.Selectable Or ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
		End Sub

		' Settings for features the program leaves off (floater, magnifier, regions, data binding, frames): kept only.
		Public Property AnimateFloater As Boolean
		Public Property AnimateRegion As Boolean
		Public Property AutoDisposeImages As Boolean
		Public Property AutoResetScaleFactor As Boolean
		Public Property AutoResetScrollPosition As Boolean
		Public Property BindingData As Byte()
		Public Property BindingLoadBitsPerPixel As Integer
		Public Property BindingRasterCodecs As Leadtools.Codecs.RasterCodecs
		Public Property BindingSaveBitsPerPixel As Integer
		Public Property BindingSaveImageFormat As RasterImageFormat
		Public Property EnableScrollingInterface As Boolean
		Public Property EnableTimer As Boolean
		Public Property FloaterImage As RasterImage
		Public Property FloaterPosition As Point
		Public Property FloaterVisible As Boolean
		Public Property FrameColor As Color
		Public Property FrameShadowColor As Color
		Public Property FrameShadowSize As SizeF
		Public Property FramesIsPartOfImage As Boolean
		Public Property FrameSize As SizeF
		''' <summary>
		''' Neither align mode is used: the picture is always drawn from the top-left, whereas
		''' LEADTOOLS places a picture smaller than the control by Near, Center or Far.
		''' </summary>
		Public Property HorizontalAlignMode As RasterPaintAlignMode
		Public Property VerticalAlignMode As RasterPaintAlignMode
		''' <summary>
		''' InteractiveMode changes nothing here, so a mouse drag never pans or zooms; in LEADTOOLS
		''' the modes other than None act on the mouse.
		''' </summary>
		Public Property InteractiveMode As RasterViewerInteractiveMode
		Public Property InteractiveRegionCombineMode As RasterRegionCombineMode
		Public Property InteractiveRegionType As RasterViewerInteractiveRegionType
		Public Property MagnifyGlass As RasterMagnifyGlass
		Public Property SmallScrollChangeRatio As Integer
		Public Property SourceRectangle As Rectangle
		''' <summary>
		''' UseDpi is ignored and pixels are drawn one to one at ScaleFactor 1, while LEADTOOLS,
		''' when it is true, scales the picture by the image's resolution.
		''' </summary>
		Public Property UseDpi As Boolean

		Public Property DoubleBuffer() As Boolean
			Get
				Return DoubleBuffered
			End Get
			Set(ByVal value As Boolean)
				DoubleBuffered = value
			End Set
		End Property

		Public Property ScrollPosition() As Point
			Get
				Return New Point(-AutoScrollPosition.X, -AutoScrollPosition.Y)
			End Get
			Set(ByVal value As Point)
				AutoScrollPosition = value
			End Set
		End Property

		Public Property Image() As RasterImage
			Get
				Return _image
			End Get
			Set(ByVal value As RasterImage)
				If _image IsNot Nothing Then RemoveHandler _image.Changed, AddressOf ImageChanged
				_image = value
				If _image IsNot Nothing Then AddHandler _image.Changed, AddressOf ImageChanged
				ImageChanged(Me, EventArgs.Empty)
			End Set
		End Property

		Public Property SizeMode() As RasterPaintSizeMode
			Get
				Return _sizeMode
			End Get
			Set(ByVal value As RasterPaintSizeMode)
				_sizeMode = value
				ImageChanged(Me, EventArgs.Empty)
			End Set
		End Property

		Public Property ScaleFactor() As Double
			Get
				Return _scaleFactor
			End Get
			Set(ByVal value As Double)
				_scaleFactor = value
				ImageChanged(Me, EventArgs.Empty)
			End Set
		End Property

		Public Property BorderStyle() As BorderStyle
			Get
				Return _borderStyle
			End Get
			Set(ByVal value As BorderStyle)
				If value = _borderStyle Then Exit Property
				_borderStyle = value
				Invalidate()
			End Set
		End Property

		''' <summary>Maps image pixels to client pixels, as the image is painted.</summary>
		Public ReadOnly Property Transform() As Matrix
			Get
				Dim S As SizeF = PaintScale()
				Return New Matrix(S.Width, 0, 0, S.Height, AutoScrollPosition.X, AutoScrollPosition.Y)
			End Get
		End Property

		Private Function PaintScale() As SizeF
			If _image Is Nothing Then Return New SizeF(CSng(_scaleFactor), CSng(_scaleFactor))
			Dim Fx As Double = ClientSize.Width / _image.Width, Fy As Double = ClientSize.Height / _image.Height
			Dim F As Double
			Select Case _sizeMode
				Case RasterPaintSizeMode.Stretch
					Return New SizeF(CSng(Fx), CSng(Fy))
				Case RasterPaintSizeMode.FitAlways
					F = Math.Min(Fx, Fy)
				Case RasterPaintSizeMode.Fit
					F = Math.Min(1, Math.Min(Fx, Fy))
				Case RasterPaintSizeMode.FitWidth
					F = Fx
				Case Else
					F = _scaleFactor
			End Select
			If F <= 0 Then F = 1
			Return New SizeF(CSng(F), CSng(F))
		End Function

		Private Sub ImageChanged(ByVal sender As Object, ByVal e As EventArgs)
			Dim Min As Size = Size.Empty
			If _image IsNot Nothing AndAlso AutoScroll Then
				Dim S As SizeF = PaintScale()
				Min = New Size(CInt(_image.Width * S.Width), CInt(_image.Height * S.Height))
			End If
			If Min <> AutoScrollMinSize Then AutoScrollMinSize = Min
			Invalidate()
		End Sub

		Protected Overrides Sub OnResize(ByVal e As EventArgs)
			MyBase.OnResize(e)
			ImageChanged(Me, EventArgs.Empty)
		End Sub

		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			If _image IsNot Nothing Then
				Dim S As SizeF = PaintScale()
				Dim G As Graphics = e.Graphics
				Dim State As GraphicsState = G.Save()
				G.InterpolationMode = If(S.Width < 1 OrElse S.Height < 1, InterpolationMode.HighQualityBicubic, InterpolationMode.NearestNeighbor)
				G.PixelOffsetMode = PixelOffsetMode.Half
				G.DrawImage(_image.Bitmap, New RectangleF(AutoScrollPosition.X, AutoScrollPosition.Y, _image.Width * S.Width, _image.Height * S.Height), New RectangleF(0, 0, _image.Width, _image.Height), GraphicsUnit.Pixel)
				G.Restore(State)
			End If
			' The border is painted, not a window style: a style change moves the client area under
			' Mono, and a click there no longer pairs with the one before it into a double click.
			If _borderStyle = BorderStyle.FixedSingle Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
			If _borderStyle = BorderStyle.Fixed3D Then ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Sunken)
			MyBase.OnPaint(e)
		End Sub

		''' <summary>Handlers of DoubleClick read the mouse button and position, so it always carries MouseEventArgs.</summary>
		Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
			MyBase.OnDoubleClick(AsMouseEvent(Me, e))
		End Sub

		Friend Shared Function AsMouseEvent(ByVal c As Control, ByVal e As EventArgs) As MouseEventArgs
			If TypeOf e Is MouseEventArgs Then Return DirectCast(e, MouseEventArgs)
			Dim P As Point = c.PointToClient(Control.MousePosition)
			Return New MouseEventArgs(MouseButtons.Left, 2, P.X, P.Y, 0)
		End Function
	End Class

	''' <summary>A thumbnail in a RasterImageList.</summary>
	Public Class RasterImageListItem
		Private _selected As Boolean
		Friend Owner As RasterImageList
		Friend ReadOnly Image As RasterImage

		Public Property Tag As Object
		Public Property Text As String

		''' <summary>
		''' The page argument is not stored, and the item has no Page property, while the LEADTOOLS
		''' item keeps it.
		''' </summary>
		Public Sub New(ByVal image As RasterImage, ByVal page As Integer, ByVal text As String)
			Me.Image = image
			Me.Text = text
		End Sub

		Public Property Selected() As Boolean
			Get
				Return _selected
			End Get
			Set(ByVal value As Boolean)
				If value AndAlso Owner IsNot Nothing AndAlso Owner.SelectionMode = RasterImageListSelectionMode.Single Then Owner.SelectAll(False)
				_selected = value
				If Owner IsNot Nothing Then Owner.Invalidate()
			End Set
		End Property
	End Class

	''' <summary>The items of a RasterImageList, in display order.</summary>
	Public Class RasterImageListItemCollection
		Private ReadOnly _owner As RasterImageList
		Friend ReadOnly List As New List(Of RasterImageListItem)

		Friend Sub New(ByVal owner As RasterImageList)
			_owner = owner
		End Sub

		Public Sub Add(ByVal item As RasterImageListItem)
			item.Owner = _owner
			List.Add(item)
			_owner.LayoutItems()
		End Sub

		Public Sub Clear()
			For Each It As RasterImageListItem In List
				It.Owner = Nothing
			Next
			List.Clear()
			_owner.LayoutItems()
		End Sub
	End Class

	''' <summary>
	''' Thumbnails in cells of ItemSize, left to right and wrapping, ItemSpacingSize apart, scrolling down when needed.
	''' A left click selects the item under the mouse.
	''' </summary>
	Public Class RasterImageList
		Inherits ScrollableControl

		Private ReadOnly _items As RasterImageListItemCollection
		Private _itemSize As New Size(100, 100)
		Private _spacing As New Size(4, 4)

		Public Property ItemImageSize As New Size(100, 100)
		Public Property SelectionMode As RasterImageListSelectionMode = RasterImageListSelectionMode.Single
		Public Property ItemBackColor As Color = SystemColors.Window
		Public Property ItemForeColor As Color = SystemColors.WindowText
		Public Property ItemSelectedBackColor As Color = SystemColors.Highlight
		Public Property ItemSelectedForeColor As Color = SystemColors.HighlightText
		Public Property ShowItemText As Boolean = True

		Public Sub New()
			_items = New RasterImageListItemCollection(Me)
			SetStyle(ControlStyles.Selectable Or ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
			AutoScroll = True
			BackColor = SystemColors.Window
		End Sub

		Public ReadOnly Property Items() As RasterImageListItemCollection
			Get
				Return _items
			End Get
		End Property

		Public ReadOnly Property SelectedItems() As System.Collections.ObjectModel.ReadOnlyCollection(Of RasterImageListItem)
			Get
				Return _items.List.FindAll(Function(It) It.Selected).AsReadOnly()
			End Get
		End Property

		Public Property ItemSize() As Size
			Get
				Return _itemSize
			End Get
			Set(ByVal value As Size)
				_itemSize = value
				LayoutItems()
			End Set
		End Property

		Public Property ItemSpacingSize() As Size
			Get
				Return _spacing
			End Get
			Set(ByVal value As Size)
				_spacing = value
				LayoutItems()
			End Set
		End Property

		Public Sub SelectAll(ByVal selected As Boolean)
			For Each It As RasterImageListItem In _items.List
				If It.Selected <> selected Then It.Selected = selected
			Next
		End Sub

		''' <summary>The item under a client point, or Nothing.</summary>
		Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As RasterImageListItem
			For I As Integer = 0 To _items.List.Count - 1
				If CellOf(I).Contains(x, y) Then Return _items.List(I)
			Next
			Return Nothing
		End Function

		Private ReadOnly Property Columns() As Integer
			Get
				Return Math.Max(1, (ClientSize.Width - _spacing.Width) \ Math.Max(1, _itemSize.Width + _spacing.Width))
			End Get
		End Property

		Private Function CellOf(ByVal index As Integer) As Rectangle
			Dim Col As Integer = index Mod Columns, Row As Integer = index \ Columns
			Return New Rectangle(AutoScrollPosition.X + _spacing.Width + Col * (_itemSize.Width + _spacing.Width), AutoScrollPosition.Y + _spacing.Height + Row * (_itemSize.Height + _spacing.Height), _itemSize.Width, _itemSize.Height)
		End Function

		Friend Sub LayoutItems()
			Dim Rows As Integer = (_items.List.Count + Columns - 1) \ Columns
			AutoScrollMinSize = New Size(0, _spacing.Height + Rows * (_itemSize.Height + _spacing.Height))
			Invalidate()
		End Sub

		Protected Overrides Sub OnResize(ByVal e As EventArgs)
			MyBase.OnResize(e)
			LayoutItems()
		End Sub

		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			For I As Integer = 0 To _items.List.Count - 1
				Dim It As RasterImageListItem = _items.List(I)
				Dim R As Rectangle = CellOf(I)
				If Not R.IntersectsWith(e.ClipRectangle) Then Continue For
				Using B As New SolidBrush(If(It.Selected, ItemSelectedBackColor, ItemBackColor))
					e.Graphics.FillRectangle(B, R)
				End Using
				If It.Image IsNot Nothing Then
					' Centred in the cell, shrunk to fit when larger.
					Dim F As Double = Math.Min(1, Math.Min(R.Width / It.Image.Width, R.Height / It.Image.Height))
					Dim W As Integer = CInt(It.Image.Width * F), H As Integer = CInt(It.Image.Height * F)
					e.Graphics.DrawImage(It.Image.Bitmap, R.X + (R.Width - W) \ 2, R.Y + (R.Height - H) \ 2, W, H)
				End If
				If ShowItemText AndAlso Not String.IsNullOrEmpty(It.Text) Then
					TextRenderer.DrawText(e.Graphics, It.Text, Font, R, If(It.Selected, ItemSelectedForeColor, ItemForeColor), TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter)
				End If
			Next
			MyBase.OnPaint(e)
		End Sub

		Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
			If e.Button = MouseButtons.Left Then
				Dim It As RasterImageListItem = HitTest(e.X, e.Y)
				If It IsNot Nothing Then It.Selected = True
				Focus()
			End If
			MyBase.OnMouseDown(e)
		End Sub

		''' <summary>Handlers of DoubleClick read the mouse button and position, so it always carries MouseEventArgs.</summary>
		Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
			MyBase.OnDoubleClick(RasterImageViewer.AsMouseEvent(Me, e))
		End Sub
	End Class

End Namespace

Namespace Leadtools.WinForms.CommonDialogs.File

	''' <summary>A file type offered in the open dialog.</summary>
	Public Class RasterOpenDialogLoadFormat
		Friend ReadOnly Name As String
		Friend ReadOnly Pattern As String

		Public Sub New(ByVal name As String, ByVal filter As String)
			Me.Name = name
			Me.Pattern = filter
		End Sub
	End Class

	''' <summary>Picks a picture file through the Windows Forms open-file dialog; the LEAD preview options are not shown.</summary>
	Public Class RasterOpenDialog
		Private ReadOnly _dialog As New OpenFileDialog()

		Public Property ShowMultipage As Boolean
		Public Property ShowProgressive As Boolean
		Public Property ShowPreview As Boolean
		Public Property ShowDeletePage As Boolean

		Public Sub New(ByVal codecs As Leadtools.Codecs.RasterCodecs)
		End Sub

		Public Property Multiselect() As Boolean
			Get
				Return _dialog.Multiselect
			End Get
			Set(ByVal value As Boolean)
				_dialog.Multiselect = value
			End Set
		End Property

		Public Property Title() As String
			Get
				Return _dialog.Title
			End Get
			Set(ByVal value As String)
				_dialog.Title = value
			End Set
		End Property

		Public Property InitialDirectory() As String
			Get
				Return _dialog.InitialDirectory
			End Get
			Set(ByVal value As String)
				_dialog.InitialDirectory = value
			End Set
		End Property

		Public Property CheckFileExists() As Boolean
			Get
				Return _dialog.CheckFileExists
			End Get
			Set(ByVal value As Boolean)
				_dialog.CheckFileExists = value
			End Set
		End Property

		Public Property CheckPathExists() As Boolean
			Get
				Return _dialog.CheckPathExists
			End Get
			Set(ByVal value As Boolean)
				_dialog.CheckPathExists = value
			End Set
		End Property

		Public WriteOnly Property Filter() As RasterOpenDialogLoadFormat()
			Set(ByVal value As RasterOpenDialogLoadFormat())
				Dim Parts As New List(Of String)
				For Each F As RasterOpenDialogLoadFormat In value
					Parts.Add(F.Name & "|" & F.Pattern)
				Next
				_dialog.Filter = String.Join("|", Parts)
			End Set
		End Property

		Public ReadOnly Property FileName() As String
			Get
				Return _dialog.FileName
			End Get
		End Property

		Public Function ShowDialog(ByVal owner As IWin32Window) As DialogResult
			Return _dialog.ShowDialog(owner)
		End Function
	End Class

End Namespace
