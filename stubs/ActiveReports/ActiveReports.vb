' Stand-in for ActiveReports (see README, Stand-ins): only the members the program calls.
Imports System.Linq
' A plain report engine: a report raises ReportStart, then FetchData and the detail section's Format
' once per row until FetchData leaves EOF set, then ReportEnd; each formatted section's controls are
' laid out in inches and drawn onto the pages of the report's Document.
Namespace DataDynamics.ActiveReports

    Public Class ActiveReport3
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>EOF starts True: an unbound report must clear it for each row to print.</summary>
        Public Class FetchEventArgs
            Inherits EventArgs
            Public Property EOF As Boolean = True
        End Class

        Public Event ReportStart(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)
        Public Event ReportEnd(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>Raised as each page is finished, with CurrentPage set to it.</summary>
        Public Event PageEnd(ByVal sender As Object, ByVal e As EventArgs)

        Public ReadOnly Property Document As New Global.DataDynamics.ActiveReports.Document.Document("")
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property Sections As New SectionCollection
        Public Property MasterReport As Boolean = True
        ''' <summary>The report whose SubReport control runs this one; Nothing for a top report.</summary>
        Public Property ParentReport As ActiveReport3
            Get
                Return mParent
            End Get
            Friend Set(ByVal value As ActiveReport3)
                mParent = value
            End Set
        End Property
        ''' <summary>The page being filled (the finished page during PageEnd).</summary>
        Public Property CurrentPage As Global.DataDynamics.ActiveReports.Document.Page
            Get
                Return mPage
            End Get
            Friend Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Page)
                mPage = value
            End Set
        End Property
        ''' <summary>1-based number of the page being filled.</summary>
        Public Property PageNumber As Integer
            Get
                Return mPageNumber
            End Get
            Friend Set(ByVal value As Integer)
                mPageNumber = value
            End Set
        End Property

        Private mParent As ActiveReport3
        Private mPage As Global.DataDynamics.ActiveReports.Document.Page
        Private mPageNumber As Integer

        Public Sub Run()
            Run(False)
        End Sub

        ''' <summary>Always runs to the end before returning; the flag only chose threading in the original.</summary>
        Public Sub Run(ByVal syncDocument As Boolean)
            Document.Pages.Clear()
            PageNumber = 0
            Dim pages As New Pager(Me)
            Generate(AddressOf pages.Add)
            pages.Finish()
        End Sub

        ''' <summary>Runs the report's events and hands each laid-out band to sink, in order.</summary>
        Friend Sub Generate(ByVal sink As Action(Of Band))
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            Emit(Sections.FindSection(GetType(ReportHeader)), sink)
            Dim detail As Section = Sections.FindSection(GetType(Detail))
            If FetchDataEvent Is Nothing Then
                ' Without data or a FetchData handler the detail prints once.
                Emit(detail, sink)
            Else
                Do
                    Dim e As New FetchEventArgs
                    RaiseEvent FetchData(Me, e)
                    If e.EOF Then Exit Do
                    Emit(detail, sink)
                Loop
            End If
            Emit(Sections.FindSection(GetType(ReportFooter)), sink)
            RaiseEvent ReportEnd(Me, EventArgs.Empty)
        End Sub

        Private Sub Emit(ByVal s As Section, ByVal sink As Action(Of Band))
            If s Is Nothing Then Exit Sub
            For Each b As Band In s.Layout(Me)
                sink(b)
            Next
        End Sub

        Friend Sub OnPageEnd()
            RaiseEvent PageEnd(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PageSettings
        Public ReadOnly Property Margins As New PageMargins
        Public Property PaperHeight As Single = 11
        Public Property PaperWidth As Single = 8.5
        ''' <summary>Landscape turns the paper: the page is PaperHeight wide.</summary>
        Public Property Orientation As Global.DataDynamics.ActiveReports.Document.PageOrientation
    End Class

    Public Class PageMargins
        Public Property Top As Single = 1
        Public Property Bottom As Single = 1
        Public Property Left As Single = 1
        Public Property Right As Single = 1
    End Class

    Public Class SectionCollection
        Inherits List(Of Section)

        Friend Function FindSection(ByVal kind As Type) As Section
            Return Me.FirstOrDefault(Function(s) kind.IsInstanceOfType(s))
        End Function
    End Class

    Public MustInherit Class Section
        ''' <summary>Raised before the section is laid out; handlers fill its controls.</summary>
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Public Property Name As String = ""
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public ReadOnly Property Controls As New ControlCollection

        ''' <summary>
        ''' Raises Format, then lays the controls out: text boxes that CanGrow push down what lies
        ''' below them, and each SubReport's rows are spliced in as bands of their own, so the
        ''' section can break across pages between them.
        ''' </summary>
        Friend Function Layout(ByVal report As ActiveReport3) As List(Of Band)
            RaiseEvent Format(Me, EventArgs.Empty)
            Dim bands As New List(Of Band)
            If Not Visible Then Return bands
            Dim items As List(Of ARControl) = Controls.Where(Function(c) c.Visible).OrderBy(Function(c) c.Box.Top).ToList()
            Dim tops(items.Count - 1) As Single, grows(items.Count - 1) As Single
            Dim subs(items.Count - 1) As List(Of Band)
            Dim total As Single = Height
            For i As Integer = 0 To items.Count - 1
                Dim box As RectangleF = items(i).Box
                Dim shift As Single = 0
                For j As Integer = 0 To i - 1
                    If items(j).Box.Bottom <= box.Top Then shift = Math.Max(shift, tops(j) - items(j).Box.Top + grows(j))
                Next
                tops(i) = box.Top + shift
                If TypeOf items(i) Is SubReport AndAlso DirectCast(items(i), SubReport).Report IsNot Nothing Then
                    subs(i) = DirectCast(items(i), SubReport).RunChild(report)
                    grows(i) = subs(i).Sum(Function(b) b.Height) - box.Height
                Else
                    grows(i) = items(i).Grow()
                End If
                total = Math.Max(total, Height + tops(i) - box.Top + grows(i))
            Next

            Dim cur As New Band, start As Single = 0
            For i As Integer = 0 To items.Count - 1
                If subs(i) Is Nothing Then
                    items(i).Render(cur.Items, items(i).Left, tops(i) - start, grows(i))
                Else
                    cur.Height = tops(i) - start
                    bands.Add(cur)
                    For Each b As Band In subs(i)
                        b.Shift(items(i).Left, 0)
                        bands.Add(b)
                    Next
                    start = tops(i) + subs(i).Sum(Function(b) b.Height)
                    cur = New Band
                End If
            Next
            cur.Height = Math.Max(0, total - start)
            bands.Add(cur)
            bands.RemoveAll(Function(b) b.Height <= 0 AndAlso b.Items.Count = 0)
            Return bands
        End Function
    End Class

    Public Class Detail
        Inherits Section
        ''' <summary>Kept for the designer code; the detail prints in one column.</summary>
        Public Property ColumnSpacing As Single
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class ControlCollection
        Inherits List(Of ARControl)
    End Class

    ''' <summary>Any control placed on a section; positions and sizes in inches from the section's top left.</summary>
    Public MustInherit Class ARControl
        Implements System.ComponentModel.ISupportInitialize

        Public Property Name As String = ""
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True

        ''' <summary>Where the control lies in its section, in inches.</summary>
        Friend Overridable ReadOnly Property Box As RectangleF
            Get
                Return New RectangleF(Left, Top, Width, Height)
            End Get
        End Property

        ''' <summary>How much taller than its Height the control needs to be.</summary>
        Friend Overridable Function Grow() As Single
            Return 0
        End Function

        ''' <summary>Adds what the control draws, its box's top left at (x, y) of the band.</summary>
        Friend MustOverride Sub Render(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal x As Single, ByVal y As Single, ByVal grow As Single)

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Enum BorderLineStyle
        None
        Solid
        Dash
        Dot
        ThickSolid
    End Enum

    Public Class Border
        Public Property TopColor As Color = Color.Black
        Public Property TopStyle As BorderLineStyle
        Public Property BottomColor As Color = Color.Black
        Public Property BottomStyle As BorderLineStyle
        Public Property LeftColor As Color = Color.Black
        Public Property LeftStyle As BorderLineStyle
        Public Property RightColor As Color = Color.Black
        Public Property RightStyle As BorderLineStyle

        Friend Sub Render(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal r As RectangleF)
            Side(items, TopStyle, TopColor, r.Left, r.Top, r.Width, 0)
            Side(items, BottomStyle, BottomColor, r.Left, r.Bottom, r.Width, 0)
            Side(items, LeftStyle, LeftColor, r.Left, r.Top, 0, r.Height)
            Side(items, RightStyle, RightColor, r.Right, r.Top, 0, r.Height)
        End Sub

        Private Shared Sub Side(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal style As BorderLineStyle, ByVal c As Color, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
            If style = BorderLineStyle.None Then Exit Sub
            Dim dash As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
            If style = BorderLineStyle.Dash Then dash = Drawing2D.DashStyle.Dash
            If style = BorderLineStyle.Dot Then dash = Drawing2D.DashStyle.Dot
            items.Add(New Global.DataDynamics.ActiveReports.Document.LineItem(x, y, w, h, c, If(style = BorderLineStyle.ThickSolid, 2.0F, 0.75F), dash))
        End Sub
    End Class

    ''' <summary>
    ''' Text in a box. Style takes the CSS-like pairs the designer writes: font-family, font-size
    ''' (pt), font-weight: bold, font-style: italic, text-align (left, center, right), color.
    ''' Text wraps at the box's width; lines past its height are cut off.
    ''' </summary>
    Public MustInherit Class TextControl
        Inherits ARControl

        Public Property Text As String = ""
        Public Property Style As String = ""
        Public ReadOnly Property Border As New Border

        Friend Function MakeItem(ByVal x As Single, ByVal y As Single, ByVal height As Single) As Global.DataDynamics.ActiveReports.Document.TextItem
            Dim t As New Global.DataDynamics.ActiveReports.Document.TextItem(Text, x, y, Width, height)
            For Each part As String In Style.Split(";"c)
                Dim kv() As String = part.Split(":"c)
                If kv.Length <> 2 Then Continue For
                Dim v As String = kv(1).Trim().Trim("'"c, """"c)
                Select Case kv(0).Trim().ToLowerInvariant()
                    Case "font-family" : t.FontName = v
                    Case "font-size" : t.Size = CSng(Val(v))
                    Case "font-weight" : t.Bold = (v.ToLowerInvariant() = "bold")
                    Case "font-style" : t.Italic = (v.ToLowerInvariant() = "italic")
                    Case "text-align" : t.Align = Math.Max(0, Array.IndexOf({"left", "center", "right"}, v.ToLowerInvariant()))
                    Case "color" : t.Color = ColorTranslator.FromHtml(v)
                End Select
            Next
            Return t
        End Function

        Friend Overrides Sub Render(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal x As Single, ByVal y As Single, ByVal grow As Single)
            If Text <> "" Then items.Add(MakeItem(x, y, Height + grow))
            Border.Render(items, New RectangleF(x, y, Width, Height + grow))
        End Sub
    End Class

    Public Class TextBox
        Inherits TextControl
        ''' <summary>When True the box grows to its wrapped text and what lies below moves down.</summary>
        Public Property CanGrow As Boolean = True

        Friend Overrides Function Grow() As Single
            If Not CanGrow OrElse Text = "" Then Return 0
            Dim t As Global.DataDynamics.ActiveReports.Document.TextItem = MakeItem(0, 0, Height)
            Return Math.Max(0, t.Lines().Count * t.LineHeight() - Height)
        End Function
    End Class

    Public Class Label
        Inherits TextControl
    End Class

    Public Enum SizeModes
        Clip
        Stretch
        Zoom
    End Enum

    Public Class Picture
        Inherits ARControl
        Public Property Image As Image
        Public Property SizeMode As SizeModes
        Public ReadOnly Property Border As New Border

        Friend Overrides Sub Render(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal x As Single, ByVal y As Single, ByVal grow As Single)
            If Image IsNot Nothing Then items.Add(New Global.DataDynamics.ActiveReports.Document.ImageItem(Image, x, y, Width, Height, SizeMode))
            Border.Render(items, New RectangleF(x, y, Width, Height))
        End Sub
    End Class

    ''' <summary>A line from (X1, Y1) to (X2, Y2), in inches of its section; LineWeight in points.</summary>
    Public Class Line
        Inherits ARControl
        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        Public Property LineWeight As Single = 1

        Friend Overrides ReadOnly Property Box As RectangleF
            Get
                Return RectangleF.FromLTRB(Math.Min(X1, X2), Math.Min(Y1, Y2), Math.Max(X1, X2), Math.Max(Y1, Y2))
            End Get
        End Property

        Friend Overrides Sub Render(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal x As Single, ByVal y As Single, ByVal grow As Single)
            ' x is the control's Left in the band and y its box's top.
            items.Add(New Global.DataDynamics.ActiveReports.Document.LineItem(X1 - Left + x, Y1 - Box.Top + y, X2 - X1, Y2 - Y1, Color.Black, LineWeight, Drawing2D.DashStyle.Solid))
        End Sub
    End Class

    ''' <summary>Runs Report, with this control's report as its ParentReport, each time its section is laid out.</summary>
    Public Class SubReport
        Inherits ARControl
        Public Property Report As ActiveReport3

        Friend Function RunChild(ByVal parent As ActiveReport3) As List(Of Band)
            Dim bands As New List(Of Band)
            Report.ParentReport = parent
            Report.Generate(AddressOf bands.Add)
            Return bands
        End Function

        Friend Overrides Sub Render(ByVal items As List(Of Global.DataDynamics.ActiveReports.Document.PageItem), ByVal x As Single, ByVal y As Single, ByVal grow As Single)
        End Sub
    End Class

    ''' <summary>A laid-out strip of a section: what it draws, relative to its top left.</summary>
    Friend Class Band
        Friend Height As Single
        Friend ReadOnly Items As New List(Of Global.DataDynamics.ActiveReports.Document.PageItem)

        Friend Sub Shift(ByVal dx As Single, ByVal dy As Single)
            For Each i As Global.DataDynamics.ActiveReports.Document.PageItem In Items
                i.X += dx
                i.Y += dy
            Next
        End Sub
    End Class

    ''' <summary>Stacks a top report's bands onto pages between its page header and footer.</summary>
    Friend Class Pager
        Private ReadOnly Report As ActiveReport3
        Private Page As Global.DataDynamics.ActiveReports.Document.Page
        Private Y As Single
        Private BodyTop As Single

        Friend Sub New(ByVal report As ActiveReport3)
            Me.Report = report
        End Sub

        Private ReadOnly Property Settings As PageSettings
            Get
                Return Report.PageSettings
            End Get
        End Property

        Private ReadOnly Property Footer As Section
            Get
                Return Report.Sections.FindSection(GetType(PageFooter))
            End Get
        End Property

        Private ReadOnly Property BodyBottom As Single
            Get
                Return Page.Height - Settings.Margins.Bottom - If(Footer Is Nothing, 0, Footer.Height)
            End Get
        End Property

        Friend Sub Add(ByVal b As Band)
            If Page Is Nothing Then StartPage()
            If Y + b.Height > BodyBottom AndAlso Y > BodyTop Then
                EndPage()
                StartPage()
            End If
            Place(b)
        End Sub

        ''' <summary>Ends the last page; a report that drew nothing still gets one page.</summary>
        Friend Sub Finish()
            If Page Is Nothing AndAlso Report.Document.Pages.Count = 0 Then StartPage()
            If Page IsNot Nothing Then EndPage()
        End Sub

        Private Sub Place(ByVal b As Band)
            b.Shift(Settings.Margins.Left, Y)
            Page.Items.AddRange(b.Items)
            Y += b.Height
        End Sub

        Private Sub StartPage()
            Dim w As Single = Settings.PaperWidth, h As Single = Settings.PaperHeight
            If Settings.Orientation = Global.DataDynamics.ActiveReports.Document.PageOrientation.Landscape Then
                w = Settings.PaperHeight
                h = Settings.PaperWidth
            End If
            Page = New Global.DataDynamics.ActiveReports.Document.Page(w, h, Settings.Orientation)
            Report.CurrentPage = Page
            Report.PageNumber += 1
            Y = Settings.Margins.Top
            Dim header As Section = Report.Sections.FindSection(GetType(PageHeader))
            If header IsNot Nothing Then header.Layout(Report).ForEach(AddressOf Place)
            BodyTop = Y
        End Sub

        Private Sub EndPage()
            If Footer IsNot Nothing Then
                Y = BodyBottom
                Footer.Layout(Report).ForEach(AddressOf Place)
            End If
            Report.CurrentPage = Page
            Report.OnPageEnd()
            Report.Document.Pages.Add(Page)
            Page = Nothing
        End Sub
    End Class
End Namespace
