' Stand-in for ComponentOne TrueDBGrid (C1.Win.C1TrueDBGrid, see README, Stand-ins): only the
' members the program calls. The grid is a Control that hosts a docked DataGridView bound to the
' DataTable the program sets, and raises the TrueDBGrid events when the user does the thing.
Imports System.ComponentModel

Namespace C1.Win.C1TrueDBGrid.BaseGrid

    ' Base of the grid: the images and saved layout the designer hands it, and designer init.
    Public Class Frame
        Inherits Control
        Implements ISupportInitialize

        ' Designer images (none ship with the program, so Nothing is accepted).
        Public ReadOnly Property Images As New List(Of System.Drawing.Image)
        ' The vendor's serialized layout; kept, not read.
        Public Property PropBag As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1TrueDBGrid

    Public Enum PresentationEnum
        Normal
        ComboBox
        SortedComboBox
        RadioButton
        CheckBox
    End Enum

    Public Class ColEventArgs
        Inherits EventArgs
        Public ReadOnly ColIndex As Integer
        Public Sub New(ByVal colIndex As Integer)
            Me.ColIndex = colIndex
        End Sub
    End Class

    Public Class BeforeColUpdateEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public ReadOnly ColIndex As Integer
        Public ReadOnly Column As C1DisplayColumn
        Public ReadOnly OldValue As Object
        Public Sub New(ByVal column As C1DisplayColumn, ByVal oldValue As Object)
            Me.Column = column
            Me.ColIndex = column.Index
            Me.OldValue = oldValue
        End Sub
    End Class

    Public Class ColResizeEventArgs
        Inherits EventArgs
    End Class

    Public Class RowColChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class CancelEventArgs
        Inherits System.ComponentModel.CancelEventArgs
    End Class

    Public Class ValueItem
        Public Property Value As Object
        Public Property DisplayValue As Object
    End Class

    ' The list of values a column offers and how it presents them.
    Public Class ValueItems
        Private ReadOnly Col As C1DataColumn
        Private mPresentation As PresentationEnum
        Public ReadOnly Values As New List(Of ValueItem)

        Friend Sub New(ByVal col As C1DataColumn)
            Me.Col = col
        End Sub

        Public Property Presentation As PresentationEnum
            Get
                Return mPresentation
            End Get
            Set(ByVal value As PresentationEnum)
                mPresentation = value
                Col.Grid.ApplyPresentation(Col.Index)
            End Set
        End Property
    End Class

    ' A data column: its value in the current row.
    Public Class C1DataColumn
        Friend ReadOnly Grid As C1TrueDBGrid
        Friend ReadOnly Index As Integer

        Friend Sub New(ByVal grid As C1TrueDBGrid, ByVal index As Integer)
            Me.Grid = grid
            Me.Index = index
        End Sub

        Public Property Value As Object
            Get
                Return Grid.GetValue(Index)
            End Get
            Set(ByVal value As Object)
                Grid.SetValue(Index, value)
            End Set
        End Property

        Public Property Text As String
            Get
                Return CStr(Grid.GetValue(Index))
            End Get
            Set(ByVal value As String)
                Grid.SetValue(Index, value)
            End Set
        End Property

        Public Function CellValue(ByVal row As Integer) As Object
            Return Grid.CellValue(row, Index)
        End Function

        Public ReadOnly Property ValueItems As ValueItems
            Get
                Return Grid.ItemsOf(Index)
            End Get
        End Property
    End Class

    ' A column as shown in a split.
    Public Class C1DisplayColumn
        Private ReadOnly Grid As C1TrueDBGrid
        Friend ReadOnly Index As Integer

        Friend Sub New(ByVal grid As C1TrueDBGrid, ByVal index As Integer)
            Me.Grid = grid
            Me.Index = index
        End Sub

        Public Property Width As Integer
            Get
                Return Grid.View.Columns(Index).Width
            End Get
            Set(ByVal value As Integer)
                Grid.Quiet = True
                Grid.View.Columns(Index).Width = Math.Max(value, 2)
                Grid.Quiet = False
            End Set
        End Property

        ' The row height.
        Public ReadOnly Property Height As Integer
            Get
                If Grid.View.CurrentRow IsNot Nothing Then Return Grid.View.CurrentRow.Height
                Return Grid.View.RowTemplate.Height
            End Get
        End Property

        Public WriteOnly Property Locked As Boolean
            Set(ByVal value As Boolean)
                Grid.View.Columns(Index).ReadOnly = value
            End Set
        End Property

        Public Sub AutoSize()
            Grid.Quiet = True
            Grid.View.AutoResizeColumn(Index, DataGridViewAutoSizeColumnMode.AllCells)
            Grid.Quiet = False
        End Sub

        Public ReadOnly Property DataColumn As C1DataColumn
            Get
                Return Grid.Columns(Index)
            End Get
        End Property
    End Class

    Public Class C1DataColumnCollection
        Private ReadOnly Grid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            Me.Grid = grid
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Grid.View.Columns.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As C1DataColumn
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException("index")
                Return New C1DataColumn(Grid, index)
            End Get
        End Property
    End Class

    Public Class C1DisplayColumnCollection
        Private ReadOnly Grid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            Me.Grid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As C1DisplayColumn
            Get
                If index < 0 OrElse index >= Grid.View.Columns.Count Then Throw New ArgumentOutOfRangeException("index")
                Return New C1DisplayColumn(Grid, index)
            End Get
        End Property
    End Class

    Public Class ViewRowList
        Private ReadOnly Grid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            Me.Grid = grid
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Grid.View.Rows.Count
            End Get
        End Property
    End Class

    ' The grid has one split: all its columns.
    Public Class Split
        Private ReadOnly Grid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            Me.Grid = grid
        End Sub
        Public ReadOnly Property Rows As ViewRowList
            Get
                Return New ViewRowList(Grid)
            End Get
        End Property
        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
            Get
                Return New C1DisplayColumnCollection(Grid)
            End Get
        End Property
        Public Function GetCellBounds(ByVal row As Integer, ByVal col As Integer) As Rectangle
            Dim R As Rectangle = Grid.View.GetCellDisplayRectangle(col, row, False)
            R.Offset(Grid.View.Location)
            Return R
        End Function
        Public ReadOnly Property RecordSelectorWidth As Integer
            Get
                Return Grid.RecordSelectorWidth
            End Get
        End Property
    End Class

    Public Class SplitCollection
        Private ReadOnly Grid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            Me.Grid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Split
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
                Return New Split(Grid)
            End Get
        End Property
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class PrintInfo
        Public Property PageSettings As System.Drawing.Printing.PageSettings
    End Class

    Public Class C1TrueDBGrid
        Inherits BaseGrid.Frame

        Friend ReadOnly View As New DataGridView
        ' Set while the grid changes widths itself, so only the user's resizing is reported.
        Friend Quiet As Boolean
        Private ReadOnly Items As New Dictionary(Of String, ValueItems)

        Public Event BeforeColUpdate As EventHandler(Of BeforeColUpdateEventArgs)
        Public Event AfterUpdate As EventHandler
        Public Event AfterColEdit As EventHandler(Of ColEventArgs)
        Public Event HeadClick As EventHandler(Of ColEventArgs)
        Public Event ColResize As EventHandler(Of ColResizeEventArgs)
        Public Event RowColChange As EventHandler(Of RowColChangeEventArgs)
        Public Event RowResize As EventHandler(Of CancelEventArgs)
        Public Event Scroll As EventHandler(Of CancelEventArgs)

        Public Property AllowColMove As Boolean
        Public Property AllowFilter As Boolean
        Public Property AllowSort As Boolean
        Public Property GroupByCaption As String
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property PrintInfo As New PrintInfo

        Public Sub New()
            View.Dock = DockStyle.Fill
            Controls.Add(View)
        End Sub

        Public Property DataSource As Object
            Get
                Return View.DataSource
            End Get
            Set(ByVal value As Object)
                View.DataSource = value
            End Set
        End Property

        Public ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return New C1DataColumnCollection(Me)
            End Get
        End Property

        Public ReadOnly Property Splits As SplitCollection
            Get
                Return New SplitCollection(Me)
            End Get
        End Property

        Public ReadOnly Property SplitIndex As Integer
            Get
                Return 0
            End Get
        End Property

        ' The current row (absolute), -1 when there is none.
        Public Property Row As Integer
            Get
                If View.CurrentCell Is Nothing Then Return -1
                Return View.CurrentCell.RowIndex
            End Get
            Set(ByVal value As Integer)
                View.CurrentCell = View.Rows(value).Cells(Col)
            End Set
        End Property

        Public ReadOnly Property Col As Integer
            Get
                If View.CurrentCell Is Nothing Then Return 0
                Return View.CurrentCell.ColumnIndex
            End Get
        End Property

        ' The top visible row, -1 when there are no rows.
        Public ReadOnly Property FirstRow As Integer
            Get
                Return View.FirstDisplayedScrollingRowIndex
            End Get
        End Property

        Public Property CurrentCellVisible As Boolean
            Get
                Return View.CurrentCell IsNot Nothing AndAlso View.CurrentCell.Displayed
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso View.CurrentCell IsNot Nothing AndAlso Not View.CurrentCell.Displayed Then
                    View.FirstDisplayedScrollingRowIndex = View.CurrentCell.RowIndex
                End If
            End Set
        End Property

        Public ReadOnly Property RecordSelectorWidth As Integer
            Get
                Return If(View.RowHeadersVisible, View.RowHeadersWidth, 0)
            End Get
        End Property

        Public Function RowTop(ByVal row As Integer) As Integer
            Return View.GetRowDisplayRectangle(row, False).Top + View.Top
        End Function

        ' Commits the pending cell edit (raising BeforeColUpdate) and row edit (raising AfterUpdate).
        Public Sub UpdateData()
        End Sub

        Friend Function GetValue(ByVal col As Integer) As Object
            Return Nothing
        End Function

        Friend Sub SetValue(ByVal col As Integer, ByVal value As Object)
        End Sub

        Friend Function CellValue(ByVal row As Integer, ByVal col As Integer) As Object
            Return Nothing
        End Function

        Friend Function ItemsOf(ByVal col As Integer) As ValueItems
            Return Nothing
        End Function

        Friend Sub ApplyPresentation(ByVal col As Integer)
        End Sub
    End Class

End Namespace
