Imports Leadtools
Imports Leadtools.WinForms

' Pictures: loading them, thumbnails and viewers, through the PIC module and the screens that use it.
Public Class ImagingTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "selvotro-" & Guid.NewGuid().ToString("N")).Replace("/", "\") & "\"

    Public Sub New()
        Directory.CreateDirectory(Folder.Replace("\", "/"))
        MODULE11.DBMPath = Folder
        MODULE11.PicPath = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder.Replace("\", "/"), True)
    End Sub

    ''' <summary>Writes a picture as PNG data under a .cmp name: black, mid-grey and white bands from left to right.</summary>
    Private Sub WriteBands(ByVal Name As String, ByVal W As Integer, ByVal H As Integer)
        Using B As New Bitmap(W, H), G As Graphics = Graphics.FromImage(B)
            G.Clear(Color.White)
            G.FillRectangle(Brushes.Black, 0, 0, W \ 3, H)
            Using Grey As New SolidBrush(Color.FromArgb(128, 128, 128))
                G.FillRectangle(Grey, W \ 3, 0, W \ 3, H)
            End Using
            B.Save(Folder.Replace("\", "/") & Name, Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Function Brightness(ByVal Im As RasterImage, ByVal X As Integer, ByVal Y As Integer) As Integer
        Using B As Bitmap = Im.ConvertToGdiPlusImage()
            Return B.GetPixel(X, Y).R
        End Using
    End Function

    <Fact>
    Public Sub ThumbnailTakesTheShapeOfItsNameAndDarkensGreys()
        WriteBands("EX0001AH.cmp", 300, 150)
        Dim T As RasterImage = PIC.LoadPic(Folder & "EX0001AH.cmp", New Size(57, 57))
        ' "H" pictures are 0.625 times as high as wide: 57 x 36.
        Assert.Equal(57, T.Width)
        Assert.Equal(36, T.Height)
        Assert.True(Brightness(T, 8, 18) < 30)
        ' Gamma 25 darkens the grey band (128) far more than the white one.
        Assert.InRange(Brightness(T, 28, 18), 5, 40)
        Assert.True(Brightness(T, 50, 18) > 230)
    End Sub

    <Fact>
    Public Sub ThumbnailOfUnreadablePictureIsNothingAndLogged()
        File.WriteAllBytes(Folder.Replace("\", "/") & "EX0002AS.cmp", New Byte() {&H4C, &H45, &H41, &H44, 0, 1, 2, 3})
        Assert.Null(PIC.LoadPic(Folder & "EX0002AS.cmp", New Size(57, 57)))
        Assert.Null(PIC.LoadPic(Folder & "EX0003AS.cmp", New Size(57, 57)))
        Dim Log As String = File.ReadAllText(Folder.Replace("\", "/") & "AAAErrorLog.txt")
        Assert.Contains("EX0002AS.cmp. Error: Unsupported picture format", Log)
        Assert.Contains("EX0003AS.cmp", Log)
    End Sub

    <Fact>
    Public Sub ViewerOnScreenShowsPictureAtItsOwnSize()
        WriteBands("EX0004AS.cmp", 90, 90)
        Using F As New Form
            Dim V As New RasterImageViewer
            V.SizeMode = RasterPaintSizeMode.FitAlways
            V.BorderStyle = BorderStyle.None
            V.Size = New Size(60, 60)
            F.Controls.Add(V)
            F.Show()
            Assert.True(PIC.LoadPic(V, Folder & "EX0004AS.cmp"))
            Assert.Equal(60, V.Image.Width)
            Assert.Equal(60, V.Image.Height)
            Using Shot As New Bitmap(60, 60)
                V.DrawToBitmap(Shot, New Rectangle(0, 0, 60, 60))
                Assert.True(Shot.GetPixel(8, 30).R < 30)
                Assert.True(Shot.GetPixel(52, 30).R > 230)
            End Using
            Assert.False(PIC.LoadPic(V, Folder & "EX0005AS.cmp"))
        End Using
    End Sub

End Class
