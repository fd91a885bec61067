' Stand-in for the ActiveReports viewer control and its toolbar (DataDynamics.ActiveReports.Viewer,
' .Toolbar, see README, Stand-ins): shows a document's pages one at a time under a toolbar whose
' tools are 0 previous page, 1 next page, 2 print, 4 copy the page as a picture.
Namespace DataDynamics.ActiveReports.Toolbar

    Public Class Tool
        Public ReadOnly Property Id As Integer
        Friend ReadOnly Item As ToolStripItem

        Friend Sub New(ByVal id As Integer, ByVal item As ToolStripItem)
            Me.Id = id
            Me.Item = item
        End Sub

        Public Property Visible As Boolean
            Get
                Return Item.Available
            End Get
            Set(ByVal value As Boolean)
                Item.Available = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Item.Enabled
            End Get
            Set(ByVal value As Boolean)
                Item.Enabled = value
            End Set
        End Property
    End Class

    Public Class ToolsCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of Tool)

        Friend Sub New(ByVal tools As IList(Of Tool))
            MyBase.New(tools)
        End Sub
    End Class

    Public Class Toolbar
        Friend ReadOnly Strip As New ToolStrip
        Public ReadOnly Property Tools As ToolsCollection

        Friend Sub New(ByVal tools As IList(Of Tool))
            Me.Tools = New ToolsCollection(tools)
            For Each t As Tool In tools
                Strip.Items.Add(t.Item)
            Next
        End Sub

        Public Property Font As Font
            Get
                Return Strip.Font
            End Get
            Set(ByVal value As Font)
                Strip.Font = value
            End Set
        End Property
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As Tool

        Friend Sub New(ByVal tool As Tool)
            Me.Tool = tool
        End Sub
    End Class
End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    Public Enum ViewType
        Normal
        Multipage
        Continuous
    End Enum

    ''' <summary>The viewer's page settings; CurrentPage (0-based) moves the view.</summary>
    Public Class ReportViewer
        Private ReadOnly Owner As Viewer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        ''' <summary>
        ''' ViewType, MultiplePageCols and MultiplePageRows are only stored and never read. This
        ''' viewer always shows one page at a time, whereas the ActiveReports viewer lays out
        ''' several pages in its Multipage and Continuous views.
        ''' </summary>
        Public Property ViewType As ViewType

        Friend Sub New(ByVal owner As Viewer)
            Me.Owner = owner
        End Sub

        Public Property CurrentPage As Integer
            Get
                Return Owner.PageIndex
            End Get
            Set(ByVal value As Integer)
                Owner.ShowPage(value)
            End Set
        End Property
    End Class

    ''' <summary>Kept for the designer code; the viewer shows no contents pane.</summary>
    Public Class TableOfContents
        Public Property Text As String
        Public Property Width As Integer
    End Class

    Public Class Viewer
        Inherits UserControl

        ''' <summary>Raised after a tool's own action; for Print only when the document was printed.</summary>
        Public Event ToolClick(ByVal sender As Object, ByVal e As Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs)

        Public ReadOnly Property Toolbar As Global.DataDynamics.ActiveReports.Toolbar.Toolbar
        Public ReadOnly Property ReportViewer As ReportViewer
        Public ReadOnly Property TableOfContents As New TableOfContents
        Public Property TabTitleLength As Integer

        Friend PageIndex As Integer
        Private mDocument As Global.DataDynamics.ActiveReports.Document.Document
        Private ReadOnly View As New Panel
        Private ReadOnly Picture As New PictureBox
        Private ReadOnly PageLabel As New ToolStripLabel

        Public Sub New()
            ReportViewer = New ReportViewer(Me)
            Dim tools As New List(Of Global.DataDynamics.ActiveReports.Toolbar.Tool)
            ' Only these five items exist, so the toolbar has none of the zoom or find tools that
            ' the ActiveReports toolbar offers. A tool's Id is its position in this list, and the
            ' separator counts as a position.
            For Each caption As String In {"Previous", "Next", "Print", "-", "Copy"}
                Dim item As ToolStripItem = If(caption = "-", New ToolStripSeparator, New ToolStripButton(caption))
                Dim tool As New Global.DataDynamics.ActiveReports.Toolbar.Tool(tools.Count, item)
                AddHandler item.Click, Sub() OnTool(tool)
                tools.Add(tool)
            Next
            Toolbar = New Global.DataDynamics.ActiveReports.Toolbar.Toolbar(tools)
            Toolbar.Strip.Items.Add(PageLabel)
            View.Dock = DockStyle.Fill
            View.AutoScroll = True
            View.BackColor = SystemColors.ControlDark
            Picture.SizeMode = PictureBoxSizeMode.AutoSize
            View.Controls.Add(Picture)
            Controls.Add(View)
            Controls.Add(Toolbar.Strip)
        End Sub

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return mDocument
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                mDocument = value
                ShowPage(0)
            End Set
        End Property

        ''' <summary>Shows page index (kept within the document) at 96 pixels to the inch.</summary>
        Friend Sub ShowPage(ByVal index As Integer)
            Dim count As Integer = If(mDocument Is Nothing, 0, mDocument.Pages.Count)
            PageIndex = Math.Max(0, Math.Min(index, count - 1))
            Dim old As Image = Picture.Image
            Picture.Image = If(count = 0, Nothing, mDocument.Pages(PageIndex).Render(96))
            If old IsNot Nothing Then old.Dispose()
            PageLabel.Text = If(count = 0, "", "Page " & (PageIndex + 1) & " of " & count)
        End Sub

        Private Sub OnTool(ByVal tool As Global.DataDynamics.ActiveReports.Toolbar.Tool)
            Select Case tool.Id
                Case 0
                    ShowPage(PageIndex - 1)
                Case 1
                    ShowPage(PageIndex + 1)
                Case 2
                    If mDocument Is Nothing OrElse Not mDocument.Print(True, True) Then Exit Sub
                Case 4
                    If Picture.Image IsNot Nothing Then Clipboard.SetImage(Picture.Image)
            End Select
            RaiseEvent ToolClick(Me, New Global.DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs(tool))
        End Sub
    End Class
End Namespace
