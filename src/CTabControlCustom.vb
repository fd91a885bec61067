' Owner-draws each tab of a tab control by filling it with its page's back color and centering the
' page text in the page's fore color; the selected tab is drawn in bold under a gold strip. Every
' page is cast to the nested custom_TabPage type, and the shadowed TabPages property gives the
' designer an editor that creates that type. The brushes, string format and font are reused on
' every draw, and the format and font are disposed when the control is.
Imports System.ComponentModel

Partial Public Class CTabControlCustom

    Private brTabForeColorBrush As SolidBrush = New SolidBrush(Color.Empty)
    Private brTabBackColorBrush As SolidBrush = New SolidBrush(Color.Empty)
    Private SFormat As StringFormat = New StringFormat()
    Private BoldFont As Font = New Font("Arial", 8, FontStyle.Bold)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Owner-draw mode makes the control call OnDrawItem for each tab.
        Me.DrawMode = Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        AddHandler Me.Disposed, AddressOf DisposeDrawingResources

    End Sub

    Private Sub DisposeDrawingResources(ByVal sender As Object, ByVal e As System.EventArgs)
        SFormat.Dispose()
        BoldFont.Dispose()
    End Sub

    Const WM_HSCROLL = &H114
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_HSCROLL Then
            ' Scrolling a single-line tab strip shifts the tabs, so a band as tall as the first
            ' tab is repainted; GetTabRect(0) needs at least one tab.
            If Me.Multiline = False Then Me.Invalidate(New Rectangle(0, 0, Me.Width, Me.GetTabRect(0).Height))
        End If
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' The cast throws if a page is a plain TabPage.
        Dim TP As custom_TabPage = CType(Me.TabPages(e.Index), custom_TabPage)
        Dim G As Graphics = e.Graphics

        brTabForeColorBrush.Color = TP.TabForeColor
        brTabBackColorBrush.Color = TP.TabBackColor

        ' High-contrast mode forces white text whatever color the page sets.
        If SystemInformation.HighContrast = True Then
            brTabForeColorBrush.Color = Color.White
        End If

        Dim r As Rectangle = GetTabRect(e.Index)
        Dim rf As RectangleF = CType(GetTabRect(e.Index), RectangleF)

        SFormat.Alignment = StringAlignment.Center
        SFormat.LineAlignment = StringAlignment.Center
        SFormat.FormatFlags = StringFormatFlags.NoWrap
        SFormat.Trimming = StringTrimming.None

        G.FillRectangle(brTabBackColorBrush, r)
        If e.Index = SelectedIndex Then
            ' A tab at (2,2) that is 60 wide gets a 60x2 gold bar at (2,2).
            G.FillRectangle(Brushes.Gold, r.X, r.Y, r.Width, 2)
            G.DrawString(Me.TabPages(e.Index).Text, BoldFont, brTabForeColorBrush, rf, SFormat)
        Else
            G.DrawString(Me.TabPages(e.Index).Text, e.Font, brTabForeColorBrush, rf, SFormat)
        End If

        If Not TP Is Nothing Then TP = Nothing
        If Not G Is Nothing Then G = Nothing

        MyBase.OnDrawItem(e)

    End Sub

    Private Class custom_TabPageCollectionEditor
        Inherits System.ComponentModel.Design.CollectionEditor
        Public Sub New(ByVal Type As Type)
            MyBase.New(Type)
        End Sub
        Protected Overrides Function CreateNewItemTypes() As Type()
            ' A bound of 0 gives a one-element array, so the designer offers only custom_TabPage.
            Dim ItemTypes(0) As Type
            ItemTypes(0) = GetType(custom_TabPage)
            Return ItemTypes
        End Function
    End Class
    Public Class custom_TabPage
        Inherits System.Windows.Forms.TabPage

        Private mvar_teststring As String
        Private mvar_TabForeColor As Color = Color.Black
        ''' <summary>
        ''' Takes the page's BackColor at the moment the page is constructed.
        ''' </summary>
        Private mvar_TabBackColor As Color = BackColor
        Public Property TabForeColor() As Color
            Get
                Return mvar_TabForeColor
            End Get
            Set(ByVal Value As Color)
                mvar_TabForeColor = Value
            End Set
        End Property
        Public Property TabBackColor() As Color
            Get
                Return mvar_TabBackColor
            End Get
            Set(ByVal Value As Color)
                mvar_TabBackColor = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Shadows hides the base property only to attach the editor; the base collection is returned
    ''' unchanged.
    ''' </summary>
    <Editor(GetType(custom_TabPageCollectionEditor), _
        GetType(System.Drawing.Design.UITypeEditor))> _
    Public Shadows ReadOnly Property TabPages() As System.Windows.Forms.TabControl.TabPageCollection
        Get
            Return MyBase.TabPages
        End Get
    End Property

End Class
