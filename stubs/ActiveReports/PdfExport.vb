' Stand-in for ActiveReports' PDF export (DataDynamics.ActiveReports.Export.Pdf, see README,
' Stand-ins): writes a document's pages into a real PDF through PDFsharp, with its text in the
' DejaVu fonts of Debian's fonts-dejavu-core.
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace DataDynamics.ActiveReports.Export.Pdf

    Public Class PdfExport
        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filePath As String)
            DejaVuFonts.Install()
            Using pdf As New PdfDocument
                pdf.Info.Title = If(document.Name, "")
                For i As Integer = 0 To document.Pages.Count - 1
                    Dim page As Global.DataDynamics.ActiveReports.Document.Page = document.Pages(i)
                    Dim pp As PdfPage = pdf.AddPage()
                    pp.Width = XUnit.FromInch(page.Width)
                    pp.Height = XUnit.FromInch(page.Height)
                    Using g As XGraphics = XGraphics.FromPdfPage(pp)
                        page.Draw(g)
                    End Using
                Next
                ' A PDF needs a page, so an empty document is one blank letter page.
                If pdf.PageCount = 0 Then pdf.AddPage()
                pdf.Save(filePath)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Gives PDFsharp the DejaVu face that TextItem.Face picks for a family. The package has no
    ''' italic faces, so PDFsharp slants the upright ones.
    ''' </summary>
    Friend Class DejaVuFonts
        Implements IFontResolver

        Private Const Folder As String = "/usr/share/fonts/truetype/dejavu/"

        ''' <summary>Sets the resolver unless another part of the program already set one.</summary>
        Friend Shared Sub Install()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New DejaVuFonts
        End Sub

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' "DejaVu Sans Mono" is the file DejaVuSansMono.ttf.
            Dim face As String = Global.DataDynamics.ActiveReports.Document.TextItem.Face(familyName).Replace(" ", "")
            If isBold Then face &= "-Bold"
            Return New FontResolverInfo(face, False, isItalic)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return System.IO.File.ReadAllBytes(Folder & faceName & ".ttf")
        End Function
    End Class
End Namespace
