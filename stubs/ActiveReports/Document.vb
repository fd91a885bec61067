' Stand-in for ActiveReports' document model (DataDynamics.ActiveReports.Document, see README,
' Stand-ins): a run report's pages, each a list of what it draws in inches, drawn on a screen,
' a printer through PrintDocument, or a PDF page.
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout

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
                Dim index As Integer = 0
                AddHandler pd.QueryPageSettings, Sub(s, e) e.PageSettings.Landscape = (Pages(index).Orientation = PageOrientation.Landscape)
                AddHandler pd.PrintPage, Sub(s, e)
                                             ' The graphics start at the printable area; pages are laid out from the paper's edge.
                                             e.Graphics.PageUnit = GraphicsUnit.Inch
                                             e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX / 100.0F, -e.PageSettings.HardMarginY / 100.0F)
                                             Pages(index).Draw(e.Graphics)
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

        ''' <summary>Draws the page on g, whose PageUnit is inches.</summary>
        Friend Sub Draw(ByVal g As Graphics)
            For Each i As PageItem In Items
                i.Draw(g)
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
                g.PageUnit = GraphicsUnit.Inch
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Draw(g)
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

        Friend MustOverride Sub Draw(ByVal g As Graphics)
        ''' <summary>Draws on a PDF page, whose unit is the point.</summary>
        Friend MustOverride Sub Draw(ByVal g As XGraphics)

        Protected Function Points() As XRect
            Return New XRect(X * 72, Y * 72, W * 72, H * 72)
        End Function
    End Class

    Friend Class TextItem
        Inherits PageItem
        Friend Text As String
        Friend FontName As String = "Arial"
        Friend Size As Single = 10
        Friend Bold As Boolean
        Friend Italic As Boolean
        ''' <summary>0 left, 1 center, 2 right, 3 justify.</summary>
        Friend Align As Integer
        Friend Color As Color = Color.Black

        Private Shared ReadOnly Measurer As Graphics = MakeMeasurer()

        Friend Sub New(ByVal text As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
            MyBase.New(x, y, w, h)
            Me.Text = text
        End Sub

        Private Shared Function MakeMeasurer() As Graphics
            Dim g As Graphics = Graphics.FromImage(New Bitmap(1, 1))
            g.PageUnit = GraphicsUnit.Inch
            Return g
        End Function

        Private Function MakeFont() As Font
            Return New Font(FontName, Size, If(Bold, FontStyle.Bold, FontStyle.Regular) Or If(Italic, FontStyle.Italic, FontStyle.Regular), GraphicsUnit.Point)
        End Function

        Private Function MakeFormat() As StringFormat
            Dim sf As New StringFormat
            sf.Alignment = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far, StringAlignment.Near}(Align)
            Return sf
        End Function

        ''' <summary>The height in inches that the text needs when wrapped at W.</summary>
        Friend Function Measure() As Single
            Using f As Font = MakeFont(), sf As StringFormat = MakeFormat()
                SyncLock Measurer
                    Return Measurer.MeasureString(Text, f, New SizeF(W, 1000), sf).Height
                End SyncLock
            End Using
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using f As Font = MakeFont(), sf As StringFormat = MakeFormat(), b As New SolidBrush(Color)
                g.DrawString(Text, f, b, New RectangleF(X, Y, W, H), sf)
            End Using
        End Sub

        Friend Overrides Sub Draw(ByVal g As XGraphics)
            Dim f As New XFont(FontName, Size, If(Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(Italic, XFontStyleEx.Italic, XFontStyleEx.Regular))
            Dim tf As New XTextFormatter(g)
            tf.Alignment = {XParagraphAlignment.Left, XParagraphAlignment.Center, XParagraphAlignment.Right, XParagraphAlignment.Justify}(Align)
            ' The formatter drops a line that does not fit whole, so the box is at least one line high.
            Dim r As XRect = Points()
            r.Height = Math.Max(r.Height, f.GetHeight())
            tf.DrawString(Text, f, New XSolidBrush(XColor.FromArgb(Color.ToArgb())), r)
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

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(Color, Weight / 72.0F)
                p.DashStyle = Dash
                g.DrawLine(p, X, Y, X + W, Y + H)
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
            Dim iw As Single = Image.Width / Image.HorizontalResolution, ih As Single = Image.Height / Image.VerticalResolution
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

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.IntersectClip(New RectangleF(X, Y, W, H))
            g.DrawImage(Image, Target())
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
