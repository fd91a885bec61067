' Stand-in for LEADTOOLS, namespaces Leadtools.ImageProcessing and Leadtools.ImageProcessing.Color (see README, Stand-ins):
' the image-processing commands the program runs. Each Run changes the image it is given, in place.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Leadtools.ImageProcessing

	<Flags()> Public Enum RotateCommandFlags
		None = 0
		Resize = 1
		Resample = 2
		Bicubic = 4
	End Enum

	<Flags()> Public Enum CombineFastCommandFlags
		OperationAnd = 0
		Destination1 = &H30
	End Enum

	''' <summary>Resizes the image to exactly Width x Height.</summary>
	Public Class SizeCommand
		Public Property Width As Integer
		Public Property Height As Integer
		Public Property Flags As RasterSizeFlags

		Public Sub New()
		End Sub

		Public Sub New(ByVal width As Integer, ByVal height As Integer, ByVal flags As RasterSizeFlags)
			Me.Width = width
			Me.Height = height
			Me.Flags = flags
		End Sub

		Public Sub Run(ByVal image As RasterImage)
			If Width <= 0 OrElse Height <= 0 Then Throw New ArgumentException("Invalid size " & Width & " x " & Height & ".")
			Dim Out As New Bitmap(Width, Height, PixelFormat.Format32bppArgb)
			Using G As Graphics = Graphics.FromImage(Out), A As New ImageAttributes()
				If (Flags And RasterSizeFlags.Bicubic) <> 0 Then
					G.InterpolationMode = InterpolationMode.HighQualityBicubic
				ElseIf (Flags And (RasterSizeFlags.Resample Or RasterSizeFlags.FavorBlack)) <> 0 Then
					G.InterpolationMode = InterpolationMode.HighQualityBilinear
				Else
					G.InterpolationMode = InterpolationMode.NearestNeighbor
				End If
				G.PixelOffsetMode = PixelOffsetMode.Half
				G.CompositingMode = CompositingMode.SourceCopy
				' Edge pixels repeat instead of blending with nothing.
				A.SetWrapMode(WrapMode.TileFlipXY)
				G.DrawImage(image.Bitmap, New Rectangle(0, 0, Width, Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, A)
			End Using
			image.Replace(Out)
		End Sub
	End Class

	''' <summary>Horizontal mirrors left and right; otherwise top and bottom change places.</summary>
	Public Class FlipCommand
		Public Property Horizontal As Boolean

		Public Sub New()
		End Sub

		Public Sub New(ByVal horizontal As Boolean)
			Me.Horizontal = horizontal
		End Sub

		Public Sub Run(ByVal image As RasterImage)
			image.RotateFlip(If(Horizontal, RotateFlipType.RotateNoneFlipX, RotateFlipType.RotateNoneFlipY))
		End Sub
	End Class

	''' <summary>Rotates clockwise by Angle hundredths of a degree; Resize grows the image to hold it all; uncovered parts take FillColor.</summary>
	Public Class RotateCommand
		Public Property Angle As Integer
		Public Property FillColor As RasterColor
		Public Property Flags As RotateCommandFlags

		Public Sub Run(ByVal image As RasterImage)
			Dim Deg As Double = Angle / 100.0
			Dim Grow As Boolean = (Flags And RotateCommandFlags.Resize) <> 0
			Dim Quarter As Integer = CInt(Math.Floor(Deg / 90))
			If Deg = Quarter * 90 AndAlso (Grow OrElse image.Width = image.Height) Then
				' Whole quarter turns move the pixels exactly.
				Dim Turns() As RotateFlipType = {RotateFlipType.RotateNoneFlipNone, RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate180FlipNone, RotateFlipType.Rotate270FlipNone}
				image.RotateFlip(Turns(((Quarter Mod 4) + 4) Mod 4))
				Exit Sub
			End If
			Dim W As Integer = image.Width, H As Integer = image.Height
			Dim NW As Integer = W, NH As Integer = H
			If Grow Then
				Dim Rad As Double = Deg * Math.PI / 180
				Dim C As Double = Math.Abs(Math.Cos(Rad)), S As Double = Math.Abs(Math.Sin(Rad))
				NW = CInt(Math.Ceiling(W * C + H * S - 0.001))
				NH = CInt(Math.Ceiling(W * S + H * C - 0.001))
			End If
			Dim Out As New Bitmap(NW, NH, PixelFormat.Format32bppArgb)
			Using G As Graphics = Graphics.FromImage(Out)
				G.Clear(FillColor.Value)
				G.InterpolationMode = InterpolationMode.HighQualityBilinear
				G.TranslateTransform(NW / 2.0F, NH / 2.0F)
				G.RotateTransform(CSng(Deg))
				G.DrawImage(image.Bitmap, -W / 2.0F, -H / 2.0F, W, H)
			End Using
			image.Replace(Out)
		End Sub
	End Class

	''' <summary>
	''' Combines the source, from SourcePoint on, into DestinationImage at DestinationRectangle (no scaling; clipped to both images).
	''' Each channel becomes source AND destination, or the source alone with Destination1.
	''' </summary>
	Public Class CombineFastCommand
		Public Property DestinationImage As RasterImage
		Public Property DestinationRectangle As Rectangle
		Public Property SourcePoint As Point
		Public Property Flags As CombineFastCommandFlags

		Public Sub Run(ByVal image As RasterImage)
			Dim D As RasterImage = DestinationImage
			Dim R As Rectangle = DestinationRectangle
			Dim Sp As Point = SourcePoint
			' Clip to the destination, moving the source start along with it.
			If R.X < 0 Then Sp.X -= R.X : R.Width += R.X : R.X = 0
			If R.Y < 0 Then Sp.Y -= R.Y : R.Height += R.Y : R.Y = 0
			Dim W As Integer = Math.Min(Math.Min(R.Width, D.Width - R.X), image.Width - Sp.X)
			Dim H As Integer = Math.Min(Math.Min(R.Height, D.Height - R.Y), image.Height - Sp.Y)
			If W <= 0 OrElse H <= 0 OrElse Sp.X < 0 OrElse Sp.Y < 0 Then Exit Sub
			Dim KeepSource As Boolean = (Flags And CombineFastCommandFlags.Destination1) = CombineFastCommandFlags.Destination1
			Dim Src() As Byte = image.GetBytes()
			Dim Dst() As Byte = D.GetBytes()
			For Y As Integer = 0 To H - 1
				For X As Integer = 0 To W - 1
					Dim Si As Integer = ((Sp.Y + Y) * image.Width + Sp.X + X) * 4
					Dim Di As Integer = ((R.Y + Y) * D.Width + R.X + X) * 4
					For C As Integer = 0 To 3
						Dst(Di + C) = If(KeepSource, Src(Si + C), Src(Si + C) And Dst(Di + C))
					Next
				Next
			Next
			D.SetBytes(Dst)
		End Sub
	End Class

	''' <summary>Changes the bits per pixel: 8 or fewer makes the pixels grey, 1 black and white.</summary>
	Public Class ColorResolutionCommand
		Public Property BitsPerPixel As Integer

		''' <summary>Palettes are not kept (pixels stay full colour), so the palette given is not needed.</summary>
		Public Sub SetPalette(ByVal palette() As RasterColor)
		End Sub

		Public Sub Run(ByVal image As RasterImage)
			If BitsPerPixel <= 8 AndAlso BitsPerPixel < image.BitsPerPixel Then image.Reduce(BitsPerPixel = 1)
			image.BitsPerPixel = BitsPerPixel
		End Sub
	End Class

	''' <summary>Turns the image grey, in place, and records the bits per pixel asked.</summary>
	Public Class CreateGrayscaleImageCommand
		Public Property BitsPerPixel As Integer

		Public Sub Run(ByVal image As RasterImage)
			image.Reduce(BitsPerPixel = 1)
			image.BitsPerPixel = BitsPerPixel
		End Sub
	End Class

End Namespace

Namespace Leadtools.ImageProcessing.Color

	''' <summary>Gamma is a hundredfold: each channel becomes 255 * (value / 255) ^ (100 / Gamma); below 100 darkens.</summary>
	Public Class GammaCorrectCommand
		Public Property Gamma As Integer

		Public Sub Run(ByVal image As RasterImage)
			If image Is Nothing Then Throw New ArgumentNullException("image")
			If Gamma <= 0 Then Throw New ArgumentException("Gamma must be above 0.")
			Dim Map(255) As Byte
			For V As Integer = 0 To 255
				Map(V) = CByte(Math.Round(255 * Math.Pow(V / 255.0, 100.0 / Gamma)))
			Next
			Dim Px() As Byte = image.GetBytes()
			For I As Integer = 0 To Px.Length - 4 Step 4
				Px(I) = Map(Px(I)) : Px(I + 1) = Map(Px(I + 1)) : Px(I + 2) = Map(Px(I + 2))
			Next
			image.SetBytes(Px)
		End Sub
	End Class

End Namespace
