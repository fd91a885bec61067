' Stand-in for ActiveReports' document model (DataDynamics.ActiveReports.Document, see README,
' Stand-ins): a run report's pages, each a list of what it draws in inches, drawn on a screen,
' a printer through PrintDocument, or a PDF page.
Imports System.Drawing.Printing
Imports PdfSharp.Drawing

Namespace DataDynamics.ActiveReports.Document

    Public Enum PageOrientation
        [Default]
        Portrait
        Landscape
    End Enum

    Public Class Document
        Public Property Name As String
        Public ReadOnly Property Pages As New PagesCollection

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Function Print() As Boolean
            Return Print(True, True)
        End Function

        ''' <summary>
        ''' Prints every page through a PrintDocument named after the document. Returns False when
        ''' the user cancels the print dialog.
        ''' </summary>
        Public Function Print(ByVal showPrintDialog As Boolean, ByVal showPrintProgressDialog As Boolean) As Boolean
            Using pd As New PrintDocument
                pd.DocumentName = Name
                If showPrintDialog Then
                    Using dlg As New PrintDialog
                        dlg.Document = pd
                        If dlg.ShowDialog() <> DialogResult.OK Then Return False
                    End Using
                End If
                If showPrintProgressDialog Then
                    pd.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
                Else
                    pd.PrintController = New StandardPrintController
                End If
                If Pages.Count = 0 Then Return True
                ' The printer takes the paper the pages are laid out on (Letter unless the report says otherwise).
                pd.DefaultPageSettings.PaperSize = New PaperSize("Report", CInt(Math.Min(Pages(0).Width, Pages(0).Height) * 100), CInt(Math.Max(Pages(0).Width, Pages(0).Height) * 100))
                Dim index As Integer = 0
                AddHandler pd.QueryPageSettings, Sub(s, e) e.PageSettings.Landscape = (Pages(index).Orientation = PageOrientation.Landscape)
                AddHandler pd.PrintPage, Sub(s, e)
                                             ' The graphics start at the printable area; pages are laid out from the paper's edge. Mono's
                                             ' printer places text in points whatever the unit, so everything is drawn in points.
                                             e.Graphics.PageUnit = GraphicsUnit.Point
                                             e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX * 0.72F, -e.PageSettings.HardMarginY * 0.72F)
                                             Pages(index).Draw(e.Graphics, 72)
                                             index += 1
                                             e.HasMorePages = index < Pages.Count
                                         End Sub
                pd.Print()
            End Using
            Return True
        End Function
    End Class

    Public Class PagesCollection
        Private ReadOnly List As New List(Of Page)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Page
            Get
                Return List(index)
            End Get
        End Property

        Public Sub Insert(ByVal index As Integer, ByVal page As Page)
            List.Insert(index, page)
        End Sub

        Friend Sub Add(ByVal page As Page)
            List.Add(page)
        End Sub

        Friend Sub Clear()
            List.Clear()
        End Sub
    End Class

    ''' <summary>One page: its size in inches and what is drawn on it, in order.</summary>
    Public Class Page
        Public Property Orientation As PageOrientation
        Friend ReadOnly Width As Single
        Friend ReadOnly Height As Single
        Friend ReadOnly Items As New List(Of PageItem)

        Friend Sub New(ByVal width As Single, ByVal height As Single, ByVal orientation As PageOrientation)
            Me.Width = width
            Me.Height = height
            Me.Orientation = orientation
        End Sub

        ''' <summary>Draws image stretched over the given box, in inches from the page's top left.</summary>
        Public Sub DrawImage(ByVal image As Image, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
            Items.Add(New ImageItem(image, x, y, width, height, SizeModes.Stretch))
        End Sub

        ''' <summary>Draws the page on g at k units to the inch (Mono lays text out wrongly in inch units).</summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal k As Single)
            For Each i As PageItem In Items
                i.Draw(g, k)
            Next
        End Sub

        Friend Sub Draw(ByVal g As XGraphics)
            For Each i As PageItem In Items
                i.Draw(g)
            Next
        End Sub

        ''' <summary>The page as a white bitmap of dpi pixels to the inch.</summary>
        Friend Function Render(ByVal dpi As Single) As Bitmap
            Dim bmp As New Bitmap(CInt(Width * dpi), CInt(Height * dpi))
            bmp.SetResolution(dpi, dpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Draw(g, dpi)
            End Using
            Return bmp
        End Function
    End Class

    ''' <summary>Something drawn on a page; X, Y, W, H in inches.</summary>
    Friend MustInherit Class PageItem
        Friend X As Single
        Friend Y As Single
        Friend W As Single
        Friend H As Single

        Friend Sub New(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
            Me.X = x
            Me.Y = y
            Me.W = w
            Me.H = h
        End Sub

        ''' <summary>Draws on g at k units to the inch.</summary>
        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal k As Single)
        ''' <summary>Draws on a PDF page, whose unit is the point.</summary>
        Friend MustOverride Sub Draw(ByVal g As XGraphics)

        Protected Function Points() As XRect
            Return New XRect(X * 72, Y * 72, W * 72, H * 72)
        End Function
    End Class

    ''' <summary>
    ''' Text wrapped into lines at layout time, so the screen, the printer and the PDF break it alike.
    ''' Every family is drawn in the DejaVu face that the PDF export embeds for it.
    ''' </summary>
    Friend Class TextItem
        Inherits PageItem
        Friend Text As String
        Friend FontName As String = "Arial"
        Friend Size As Single = 10
        Friend Bold As Boolean
        Friend Italic As Boolean
        ''' <summary>0 left, 1 center, 2 right.</summary>
        Friend Align As Integer
        Friend Color As Color = Color.Black

        ''' <summary>Measures at 96 pixels to the inch; Mono measures text only in pixels.</summary>
        Private Shared ReadOnly Measurer As Graphics = Graphics.FromImage(New Bitmap(1, 1))

        Friend Sub New(ByVal text As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
            MyBase.New(x, y, w, h)
            Me.Text = text
        End Sub

        ''' <summary>The DejaVu family standing in for FontName: serif, mono or sans.</summary>
        Friend Shared Function Face(ByVal family As String) As String
            Dim f As String = family.ToLowerInvariant()
            If f.Contains("courier") OrElse f.Contains("mono") Then Return "DejaVu Sans Mono"
            If Not f.Contains("sans") AndAlso (f.Contains("times") OrElse f.Contains("serif") OrElse f.Contains("georgia") OrElse f.Contains("garamond")) Then Return "DejaVu Serif"
            Return "DejaVu Sans"
        End Function

        ''' <summary>The font at k units to the inch.</summary>
        Private Function MakeFont(ByVal k As Single) As Font
            Return New Font(Face(FontName), Size * k / 72, If(Bold, FontStyle.Bold, FontStyle.Regular) Or If(Italic, FontStyle.Italic, FontStyle.Regular), GraphicsUnit.World)
        End Function

        ''' <summary>Line height in inches.</summary>
        Friend Function LineHeight() As Single
            Using f As Font = MakeFont(96)
                Return f.GetHeight(96) / 96
            End Using
        End Function

        ''' <summary>The text broken at spaces and line ends into lines no wider than W.</summary>
        Friend Function Lines() As List(Of String)
            Dim result As New List(Of String)
            Using f As Font = MakeFont(96)
                For Each para As String In Text.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
                    Dim line As String = ""
                    For Each word As String In para.Split(" "c)
                        Dim candidate As String = If(line = "", word, line & " " & word)
                        If line <> "" AndAlso Width(candidate, f) > W * 96 Then
                            result.Add(line)
                            line = word
                        Else
                            line = candidate
                        End If
                    Next
                    result.Add(line)
                Next
            End Using
            Return result
        End Function

        Private Shared Function Width(ByVal s As String, ByVal f As Font) As Single
            SyncLock Measurer
                Return Measurer.MeasureString(s, f, PointF.Empty, StringFormat.GenericTypographic).Width
            End SyncLock
        End Function

        ''' <summary>Each line that fits in the box (the first always), with its left edge and top in inches.</summary>
        Private Iterator Function Placed(ByVal lineWidth As Func(Of String, Single)) As IEnumerable(Of Tuple(Of String, Single, Single))
            Dim lh As Single = LineHeight(), top As Single = Y
            For Each line As String In Lines()
                If top > Y AndAlso top + lh > Y + H + 0.01 Then Exit Function
                Yield Tuple.Create(line, X + (W - lineWidth(line)) * Align / 2, top)
                top += lh
            Next
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal k As Single)
            Using f As Font = MakeFont(k), b As New SolidBrush(Color), f96 As Font = MakeFont(96)
                For Each p As Tuple(Of String, Single, Single) In Placed(Function(s) Width(s, f96) / 96)
                    g.DrawString(p.Item1, f, b, p.Item2 * k, p.Item3 * k, StringFormat.GenericTypographic)
                Next
            End Using
        End Sub

        Friend Overrides Sub Draw(ByVal g As XGraphics)
            Dim f As New XFont(Face(FontName), Size, If(Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(Italic, XFontStyleEx.Italic, XFontStyleEx.Regular))
            Dim b As New XSolidBrush(XColor.FromArgb(Color.ToArgb()))
            For Each p As Tuple(Of String, Single, Single) In Placed(Function(s) CSng(g.MeasureString(s, f).Width / 72))
                g.DrawString(p.Item1, f, b, p.Item2 * 72, p.Item3 * 72, XStringFormats.TopLeft)
            Next
        End Sub
    End Class

    ''' <summary>A line from (X, Y) to (X + W, Y + H); Weight in points.</summary>
    Friend Class LineItem
        Inherits PageItem
        Friend Color As Color
        Friend Weight As Single
        Friend Dash As Drawing2D.DashStyle

        Friend Sub New(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal color As Color, ByVal weight As Single, ByVal dash As Drawing2D.DashStyle)
            MyBase.New(x, y, w, h)
            Me.Color = color
            Me.Weight = weight
            Me.Dash = dash
        End Sub

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal k As Single)
            Using p As New Pen(Color, Weight * k / 72)
                p.DashStyle = Dash
                g.DrawLine(p, X * k, Y * k, (X + W) * k, (Y + H) * k)
            End Using
        End Sub

        Friend Overrides Sub Draw(ByVal g As XGraphics)
            Dim p As New XPen(XColor.FromArgb(Color.ToArgb()), Weight)
            p.DashStyle = If(Dash = Drawing2D.DashStyle.Dash, XDashStyle.Dash, If(Dash = Drawing2D.DashStyle.Dot, XDashStyle.Dot, XDashStyle.Solid))
            g.DrawLine(p, X * 72, Y * 72, (X + W) * 72, (Y + H) * 72)
        End Sub
    End Class

    Friend Class ImageItem
        Inherits PageItem
        Friend Image As Image
        Friend Mode As SizeModes

        Friend Sub New(ByVal image As Image, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal mode As SizeModes)
            MyBase.New(x, y, w, h)
            Me.Image = image
            Me.Mode = mode
        End Sub

        ''' <summary>Where the image goes: its own size (clipped to the box), the box, or fitted into it.</summary>
        Private Function Target() As RectangleF
            ' Mono leaves a new Bitmap's resolution at 0; such an image counts as 96 pixels to the inch.
            Dim iw As Single = Image.Width / If(Image.HorizontalResolution > 0, Image.HorizontalResolution, 96)
            Dim ih As Single = Image.Height / If(Image.VerticalResolution > 0, Image.VerticalResolution, 96)
            Select Case Mode
                Case SizeModes.Stretch
                    Return New RectangleF(X, Y, W, H)
                Case SizeModes.Zoom
                    Dim k As Single = Math.Min(W / iw, H / ih)
                    Return New RectangleF(X + (W - iw * k) / 2, Y + (H - ih * k) / 2, iw * k, ih * k)
                Case Else
                    Return New RectangleF(X, Y, iw, ih)
            End Select
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal k As Single)
            Dim t As RectangleF = Target()
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.IntersectClip(New RectangleF(X * k, Y * k, W * k, H * k))
            g.DrawImage(Image, t.X * k, t.Y * k, t.Width * k, t.Height * k)
            g.Restore(state)
        End Sub

        Friend Overrides Sub Draw(ByVal g As XGraphics)
            Dim t As RectangleF = Target()
            Using ms As New IO.MemoryStream
                Image.Save(ms, Imaging.ImageFormat.Png)
                ms.Position = 0
                Dim state As XGraphicsState = g.Save()
                g.IntersectClip(Points())
                g.DrawImage(XImage.FromStream(ms), t.X * 72, t.Y * 72, t.Width * 72, t.Height * 72)
                g.Restore(state)
            End Using
        End Sub
    End Class
End Namespace
