' Stand-in for ComponentOne's PDF exporter (C1.C1PrintDocument.Export, see README, Stand-ins): only
' the members the program calls. It prints the given PrintDocument again, each page onto a bitmap,
' and PDFsharp writes those pages into the PDF file.
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace C1.C1PrintDocument.Export

    Public Class PdfExporter
        Public Property Document As PrintDocument
        Public Property OutputFileName As String
        Public Property ShowOptions As Boolean

        Public Sub Export()
            Dim Pages As New PageCatcher
            Dim OldController As PrintController = Document.PrintController
            Document.PrintController = Pages
            Try
                Document.Print()
            Finally
                Document.PrintController = OldController
            End Try
            Using Pdf As New PdfDocument
                For Each Shot As Bitmap In Pages.Pages
                    Dim Page As PdfPage = Pdf.AddPage()
                    Page.Width = XUnit.FromInch(Shot.Width / PageCatcher.Dpi)
                    Page.Height = XUnit.FromInch(Shot.Height / PageCatcher.Dpi)
                    Using MS As New System.IO.MemoryStream
                        Shot.Save(MS, System.Drawing.Imaging.ImageFormat.Png)
                        MS.Position = 0
                        Using Pic As XImage = XImage.FromStream(MS), G As XGraphics = XGraphics.FromPdfPage(Page)
                            G.DrawImage(Pic, 0, 0, Page.Width.Point, Page.Height.Point)
                        End Using
                    End Using
                    Shot.Dispose()
                Next
                Pdf.Save(OutputFileName)
            End Using
        End Sub

        ' Gives each printed page a white bitmap to draw on, in the printer's units (1/100 inch).
        Private Class PageCatcher
            Inherits PrintController

            Public Const Dpi As Integer = 150
            Public ReadOnly Pages As New List(Of Bitmap)
            Private PageGraphics As Graphics

            Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Dim Shot As New Bitmap(e.PageBounds.Width * Dpi \ 100, e.PageBounds.Height * Dpi \ 100)
                ' Points convert at 100 per inch, the scale takes 1/100 inch to the bitmap's pixels.
                Shot.SetResolution(100, 100)
                Pages.Add(Shot)
                PageGraphics = Graphics.FromImage(Shot)
                PageGraphics.Clear(Color.White)
                PageGraphics.ScaleTransform(Dpi / 100.0F, Dpi / 100.0F)
                PageGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                PageGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
                Return PageGraphics
            End Function

            Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
                PageGraphics.Dispose()
            End Sub
        End Class
    End Class

End Namespace
