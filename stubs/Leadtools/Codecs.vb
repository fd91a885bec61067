' Stand-in for LEADTOOLS, namespace Leadtools.Codecs (see README, Stand-ins): loads and saves pictures with System.Drawing.
' Files are recognised by their content, whatever the extension: PNG, BMP, JPEG, GIF and TIFF data load,
' real LEAD CMP data does not. "Cmp" and "LEAD 1-bit" are written as PNG data under the name asked.
Imports System.Drawing.Imaging
Imports System.IO

Namespace Leadtools.Codecs

	Public Class RasterCodecs
		Implements IDisposable

		''' <summary>Nothing to prepare here.</summary>
		Public Shared Sub Startup()
		End Sub

		''' <summary>Holds nothing to free.</summary>
		Public Sub Dispose() Implements IDisposable.Dispose
		End Sub

		Public Function Load(ByVal fileName As String) As RasterImage
			Dim Bytes() As Byte = System.IO.File.ReadAllBytes(fileName)
			If Not IsReadable(Bytes) Then
				Throw New InvalidDataException("Unsupported picture format: " & fileName & " (only PNG, BMP, JPEG, GIF or TIFF data can be read).")
			End If
			Using S As New MemoryStream(Bytes), Pic As System.Drawing.Image = System.Drawing.Image.FromStream(S)
				Return New RasterImage(RasterImage.CopyOf(Pic), System.Drawing.Image.GetPixelFormatSize(Pic.PixelFormat))
			End Using
		End Function

		Private Shared Function IsReadable(ByVal b() As Byte) As Boolean
			If b.Length < 4 Then Return False
			If b(0) = &H89 AndAlso b(1) = AscW("P"c) AndAlso b(2) = AscW("N"c) AndAlso b(3) = AscW("G"c) Then Return True
			If b(0) = AscW("B"c) AndAlso b(1) = AscW("M"c) Then Return True
			If b(0) = &HFF AndAlso b(1) = &HD8 Then Return True
			If b(0) = AscW("G"c) AndAlso b(1) = AscW("I"c) AndAlso b(2) = AscW("F"c) Then Return True
			If b(0) = AscW("I"c) AndAlso b(1) = AscW("I"c) AndAlso b(2) = 42 AndAlso b(3) = 0 Then Return True
			If b(0) = AscW("M"c) AndAlso b(1) = AscW("M"c) AndAlso b(2) = 0 AndAlso b(3) = 42 Then Return True
			Return False
		End Function

		''' <summary>Writes the image (overwriting the file) at 24 bits per pixel, or 1 (black and white).</summary>
		Public Sub Save(ByVal image As RasterImage, ByVal fileName As String, ByVal format As RasterImageFormat, ByVal bitsPerPixel As Integer)
			Dim Out As Bitmap
			If bitsPerPixel = 1 Then
				Out = ToOneBit(image)
			Else
				Out = New Bitmap(image.Width, image.Height, PixelFormat.Format24bppRgb)
				Using G As Graphics = Graphics.FromImage(Out)
					G.Clear(Color.White)
					G.DrawImage(image.Bitmap, New Rectangle(0, 0, image.Width, image.Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel)
				End Using
			End If
			Try
				Using S As New MemoryStream()
					Out.Save(S, If(format = RasterImageFormat.Jpeg, ImageFormat.Jpeg, ImageFormat.Png))
					System.IO.File.WriteAllBytes(fileName, S.ToArray())
				End Using
			Finally
				Out.Dispose()
			End Try
		End Sub

		''' <summary>Black where a pixel is darker than mid-grey, white elsewhere.</summary>
		Private Shared Function ToOneBit(ByVal image As RasterImage) As Bitmap
			Dim Px() As Byte = image.GetBytes()
			Dim W As Integer = image.Width, H As Integer = image.Height
			Dim Out As New Bitmap(W, H, PixelFormat.Format1bppIndexed)
			Dim Pal As ColorPalette = Out.Palette
			Pal.Entries(0) = Color.Black
			Pal.Entries(1) = Color.White
			Out.Palette = Pal
			Dim Data As BitmapData = Out.LockBits(New Rectangle(0, 0, W, H), ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed)
			Dim Row(Data.Stride - 1) As Byte
			For Y As Integer = 0 To H - 1
				Array.Clear(Row, 0, Row.Length)
				For X As Integer = 0 To W - 1
					Dim I As Integer = (Y * W + X) * 4
					If RasterImage.Luminance(Px, I) >= 128 Then Row(X \ 8) = Row(X \ 8) Or CByte(&H80 >> (X Mod 8))
				Next
				System.Runtime.InteropServices.Marshal.Copy(Row, 0, New IntPtr(Data.Scan0.ToInt64() + CLng(Y) * Data.Stride), Row.Length)
			Next
			Out.UnlockBits(Data)
			Return Out
		End Function
	End Class

End Namespace
