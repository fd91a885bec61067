' Stand-in for LEADTOOLS, namespace Leadtools (see README, Stand-ins): only the members the program calls.
' A RasterImage keeps its pixels in a 32-bit System.Drawing bitmap, top-left first.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace Leadtools

	Public Enum RasterPaintSizeMode
		Normal = 0
		Fit = 1
		FitAlways = 2
		FitWidth = 3
		Stretch = 4
	End Enum

	Public Enum RasterPaintAlignMode
		Near = 0
		Center = 1
		Far = 2
	End Enum

	Public Enum RasterRegionCombineMode
		[And] = 0
		[Set] = 1
	End Enum

	Public Enum RasterImageFormat
		Cmp = 5
		Jpeg = 10
		Lead1Bit = 26
	End Enum

	Public Enum RasterMemoryFlags
		Conventional = 1
	End Enum

	Public Enum RasterByteOrder
		Rgb = 0
		Bgr = 1
	End Enum

	Public Enum RasterViewPerspective
		TopLeft = 1
		BottomLeft = 4
	End Enum

	<Flags()> Public Enum RasterSizeFlags
		None = 0
		FavorBlack = 1
		Resample = 2
		Bicubic = 4
	End Enum

	Public Enum RasterSupportType
		Document = 0
	End Enum

	Public Enum RasterGrayscaleMode
		None = 0
		OrderedNormal = 1
	End Enum

	''' <summary>A colour as the image-processing commands take it.</summary>
	Public Structure RasterColor
		Friend Value As System.Drawing.Color

		Public Shared Function FromGdiPlusColor(ByVal color As System.Drawing.Color) As RasterColor
			Dim R As RasterColor
			R.Value = color
			Return R
		End Function
	End Structure

	''' <summary>Toolkit licensing: nothing to unlock here, so it only accepts the call.</summary>
	Public NotInheritable Class RasterSupport
		Private Sub New()
		End Sub

		Public Shared Sub Unlock(ByVal type As RasterSupportType, ByVal key As String)
		End Sub
	End Class

	''' <summary>Maps between image pixels (logical) and control pixels (physical) through a viewer's transform.</summary>
	Public Class Transformer
		Private ReadOnly _matrix As Matrix

		Public Sub New(ByVal transform As Matrix)
			_matrix = transform.Clone()
		End Sub

		Public Function LengthToPhysical(ByVal length As Double) As Double
			Return length * _matrix.Elements(0)
		End Function

		Public Function PointToLogical(ByVal point As PointF) As PointF
			Dim Inv As Matrix = _matrix.Clone()
			Dim Pts() As PointF = {point}
			Inv.Invert()
			Inv.TransformPoints(Pts)
			Return Pts(0)
		End Function
	End Class

	''' <summary>Gives a GDI+ Graphics that draws straight into the image's pixels.</summary>
	Public Class RasterImageGdiPlusGraphicsContainer
		Implements IDisposable
		Private ReadOnly _graphics As System.Drawing.Graphics

		Friend Sub New(ByVal image As RasterImage)
			_graphics = System.Drawing.Graphics.FromImage(image.Bitmap)
		End Sub

		Public ReadOnly Property Graphics() As System.Drawing.Graphics
			Get
				Return _graphics
			End Get
		End Property

		Public Sub Dispose() Implements IDisposable.Dispose
			_graphics.Dispose()
		End Sub
	End Class

	Public Class RasterImage
		Implements IDisposable
		Private _bitmap As Bitmap
		Private _bitsPerPixel As Integer
		Private _viewPerspective As RasterViewPerspective = RasterViewPerspective.TopLeft

		''' <summary>Raised when the pixels or size change, so a viewer showing the image repaints.</summary>
		Friend Event Changed As EventHandler

		''' <summary>A new image of the given size, white.</summary>
		Public Sub New(ByVal flags As RasterMemoryFlags, ByVal width As Integer, ByVal height As Integer, ByVal bitsPerPixel As Integer, ByVal order As RasterByteOrder, ByVal viewPerspective As RasterViewPerspective, ByVal palette() As RasterColor, ByVal userData As IntPtr, ByVal userDataLength As Long)
			If width <= 0 OrElse height <= 0 Then
				Throw New ArgumentException("Invalid image size " & width & " x " & height & ".")
			End If
			_bitmap = New Bitmap(width, height, PixelFormat.Format32bppArgb)
			Using G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(_bitmap)
				G.Clear(System.Drawing.Color.White)
			End Using
			_bitsPerPixel = bitsPerPixel
			_viewPerspective = viewPerspective
		End Sub

		''' <summary>A copy of a GDI+ image; the source may be disposed afterwards.</summary>
		Public Sub New(ByVal image As System.Drawing.Image)
			Me.New(CopyOf(image), System.Drawing.Image.GetPixelFormatSize(image.PixelFormat))
		End Sub

		Friend Sub New(ByVal bitmap As Bitmap, ByVal bitsPerPixel As Integer)
			_bitmap = bitmap
			_bitsPerPixel = bitsPerPixel
		End Sub

		''' <summary>A 32-bit copy of any GDI+ image, independent of the source.</summary>
		Friend Shared Function CopyOf(ByVal image As System.Drawing.Image) As Bitmap
			Dim B As New Bitmap(image.Width, image.Height, PixelFormat.Format32bppArgb)
			Using G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(B)
				G.CompositingMode = CompositingMode.SourceCopy
				G.DrawImage(image, New Rectangle(0, 0, image.Width, image.Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel)
			End Using
			Return B
		End Function

		Public Sub Dispose() Implements IDisposable.Dispose
			_bitmap.Dispose()
		End Sub

		Friend ReadOnly Property Bitmap() As Bitmap
			Get
				Return _bitmap
			End Get
		End Property

		''' <summary>Puts new pixels (possibly a new size) in place of the old ones.</summary>
		Friend Sub Replace(ByVal bitmap As Bitmap)
			Dim Old As Bitmap = _bitmap
			_bitmap = bitmap
			If Not Old Is bitmap Then Old.Dispose()
			OnChanged()
		End Sub

		''' <summary>Flips or turns the pixels by quarter turns, on a clone: Mono's GDI+ ignores RotateFlip on a bitmap once drawn into.</summary>
		Friend Sub RotateFlip(ByVal type As RotateFlipType)
			Dim B As Bitmap = _bitmap.Clone(New Rectangle(0, 0, Width, Height), PixelFormat.Format32bppArgb)
			B.RotateFlip(type)
			Replace(B)
		End Sub

		Friend Sub OnChanged()
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Sub

		''' <summary>The pixels as bytes, B G R A per pixel, rows top first.</summary>
		Friend Function GetBytes() As Byte()
			Dim Data As BitmapData = _bitmap.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
			Dim Bytes(Width * Height * 4 - 1) As Byte
			For Y As Integer = 0 To Height - 1
				Marshal.Copy(New IntPtr(Data.Scan0.ToInt64() + CLng(Y) * Data.Stride), Bytes, Y * Width * 4, Width * 4)
			Next
			_bitmap.UnlockBits(Data)
			Return Bytes
		End Function

		Friend Sub SetBytes(ByVal bytes() As Byte)
			Dim Data As BitmapData = _bitmap.LockBits(New Rectangle(0, 0, Width, Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
			For Y As Integer = 0 To Height - 1
				Marshal.Copy(bytes, Y * Width * 4, New IntPtr(Data.Scan0.ToInt64() + CLng(Y) * Data.Stride), Width * 4)
			Next
			_bitmap.UnlockBits(Data)
			OnChanged()
		End Sub

		''' <summary>Brightness 0-255 of the B G R A pixel at index i, transparent counting as white.</summary>
		Friend Shared Function Luminance(ByVal px() As Byte, ByVal i As Integer) As Integer
			Dim L As Integer = (CInt(px(i + 2)) * 299 + CInt(px(i + 1)) * 587 + CInt(px(i)) * 114) \ 1000
			Return (L * px(i + 3) + 255 * (255 - px(i + 3))) \ 255
		End Function

		''' <summary>Turns every pixel grey (its brightness), or black and white when blackWhite is set.</summary>
		Friend Sub Reduce(ByVal blackWhite As Boolean)
			Dim Px() As Byte = GetBytes()
			For I As Integer = 0 To Px.Length - 4 Step 4
				Dim L As Integer = Luminance(Px, I)
				If blackWhite Then L = If(L >= 128, 255, 0)
				Px(I) = CByte(L) : Px(I + 1) = CByte(L) : Px(I + 2) = CByte(L) : Px(I + 3) = 255
			Next
			SetBytes(Px)
		End Sub

		Public ReadOnly Property Width() As Integer
			Get
				Return _bitmap.Width
			End Get
		End Property

		Public ReadOnly Property Height() As Integer
			Get
				Return _bitmap.Height
			End Get
		End Property

		Public Property BitsPerPixel() As Integer
			Get
				Return _bitsPerPixel
			End Get
			Friend Set(ByVal value As Integer)
				_bitsPerPixel = value
			End Set
		End Property

		''' <summary>Images here are never ordered-dithered greyscale.</summary>
		Public ReadOnly Property GrayscaleMode() As RasterGrayscaleMode
			Get
				Return RasterGrayscaleMode.None
			End Get
		End Property

		Public ReadOnly Property ViewPerspective() As RasterViewPerspective
			Get
				Return _viewPerspective
			End Get
		End Property

		''' <summary>Only the memory order changes; the picture looks the same, and pixels here are always kept top-left first.</summary>
		Public Sub ChangeViewPerspective(ByVal viewPerspective As RasterViewPerspective)
			_viewPerspective = viewPerspective
		End Sub

		''' <summary>Palettes are not kept: pixels are stored as full colour.</summary>
		Public Function GetPalette() As RasterColor()
			Return Nothing
		End Function

		''' <summary>A new image holding the part of this one inside the rectangle (clipped to the image).</summary>
		Public Function Clone(ByVal rectangle As Rectangle) As RasterImage
			Dim R As Rectangle = System.Drawing.Rectangle.Intersect(rectangle, New Rectangle(0, 0, Width, Height))
			If R.Width <= 0 OrElse R.Height <= 0 Then
				Throw New ArgumentException("The rectangle lies outside the image.")
			End If
			Return New RasterImage(_bitmap.Clone(R, PixelFormat.Format32bppArgb), _bitsPerPixel)
		End Function

		''' <summary>Drawing on the container's Graphics changes this image's pixels at once.</summary>
		Public Function CreateGdiPlusGraphics() As RasterImageGdiPlusGraphicsContainer
			Dim C As New RasterImageGdiPlusGraphicsContainer(Me)
			' A viewer showing the image repaints after the caller has drawn.
			OnChanged()
			Return C
		End Function

		''' <summary>An independent copy the caller may change or dispose (a clone: Mono's GDI+ ignores RotateFlip on a bitmap once drawn into).</summary>
		Public Function ConvertToGdiPlusImage() As System.Drawing.Image
			Return _bitmap.Clone(New Rectangle(0, 0, Width, Height), PixelFormat.Format32bppArgb)
		End Function
	End Class

End Namespace
