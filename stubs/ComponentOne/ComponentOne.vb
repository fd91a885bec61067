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

    ''' <summary>
    ''' Carries no column or Cancel here, so a handler cannot tell which column was resized or undo
    ''' the resize. C1TrueDBGrid's resize arguments name the column.
    ''' </summary>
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
                Dim V As Object = Grid.GetValue(Index)
                If V Is Nothing OrElse IsDBNull(V) Then Return ""
                Return CStr(V)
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
                Return Grid.ItemsOf(Me)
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
                ' Only split 0 exists, and any other index throws. C1TrueDBGrid can hold several
                ' splits.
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
        ' Set while the grid changes itself, so only what the user does is reported.
        Friend Quiet As Boolean
        ' The edit being checked by BeforeColUpdate: its column and the value Columns(i).Value shows.
        Private CheckCol As Integer = -1
        Private Pending As Object
        ' Set when a value has reached the current row and AfterUpdate is still owed.
        Private RowDirty As Boolean
        Private LastRow As Integer = -1

        Public Event BeforeColUpdate As EventHandler(Of BeforeColUpdateEventArgs)
        Public Event AfterUpdate As EventHandler
        Public Event AfterColEdit As EventHandler(Of ColEventArgs)
        Public Event HeadClick As EventHandler(Of ColEventArgs)
        Public Event ColResize As EventHandler(Of ColResizeEventArgs)
        Public Event RowColChange As EventHandler(Of RowColChangeEventArgs)
        Public Event RowResize As EventHandler(Of CancelEventArgs)
        Public Event Scroll As EventHandler(Of CancelEventArgs)

        ''' <summary>
        ''' AllowColMove, AllowFilter, AllowSort and GroupByCaption are only stored. Columns can
        ''' never be moved, sorted or filtered here, and there is no grouping area, whereas
        ''' C1TrueDBGrid acts on these settings.
        ''' </summary>
        Public Property AllowColMove As Boolean
        Public Property AllowFilter As Boolean
        Public Property AllowSort As Boolean
        Public Property GroupByCaption As String
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property PrintInfo As New PrintInfo

        Public Sub New()
            View.Dock = DockStyle.Fill
            View.AutoGenerateColumns = False
            View.AllowUserToAddRows = False
            View.AllowUserToDeleteRows = False
            View.AllowUserToOrderColumns = False
            View.MultiSelect = False
            View.SelectionMode = DataGridViewSelectionMode.CellSelect
            View.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            AddHandler View.CellValidating, AddressOf View_CellValidating
            AddHandler View.CellValueChanged, Sub(s, e) If Not Quiet Then RowDirty = True
            AddHandler View.Validating, Sub(s, e) e.Cancel = Not CommitAll()
            AddHandler View.CellEndEdit, Sub(s, e) RaiseEvent AfterColEdit(Me, New ColEventArgs(e.ColumnIndex))
            AddHandler View.ColumnHeaderMouseClick, AddressOf View_HeaderClick
            AddHandler View.CurrentCellChanged, AddressOf View_CurrentCellChanged
            AddHandler View.ColumnWidthChanged, Sub(s, e) If Not Quiet Then RaiseEvent ColResize(Me, New ColResizeEventArgs)
            ' Both events are raised after the row has been resized or the view scrolled, so a
            ' handler that sets Cancel changes nothing. In C1TrueDBGrid, setting Cancel stops the
            ' resize or scroll.
            AddHandler View.RowHeightChanged, Sub(s, e) If Not Quiet Then RaiseEvent RowResize(Me, New CancelEventArgs)
            AddHandler View.Scroll, Sub(s, e) RaiseEvent Scroll(Me, New CancelEventArgs)
            AddHandler View.EditingControlShowing, AddressOf View_EditingControlShowing
            AddHandler View.CellMouseClick, AddressOf View_CellMouseClick
            AddHandler View.DataError, Sub(s, e) e.ThrowException = False
            Controls.Add(View)
        End Sub

        ' Controls the program puts on the grid (its spinner) show above the cells.
        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot View Then e.Control.BringToFront()
        End Sub

        ' Binding makes one column per data column, in the table's order, headed by its name.
        Public Property DataSource As Object
            Get
                Return View.DataSource
            End Get
            Set(ByVal value As Object)
                Dim Table As DataTable = TryCast(value, DataTable)
                If Table Is Nothing AndAlso TypeOf value Is DataView Then Table = CType(value, DataView).Table
                Quiet = True
                Try
                    View.DataSource = Nothing
                    View.Columns.Clear()
                    RowDirty = False
                    ' Only a DataTable, or a DataView through its table, gets columns. Any other
                    ' source is bound with no columns at all because AutoGenerateColumns is off,
                    ' while C1TrueDBGrid also binds other list sources.
                    If Table IsNot Nothing Then
                        For Each DC As DataColumn In Table.Columns
                            Dim GC As New DataGridViewTextBoxColumn
                            GC.DataPropertyName = DC.ColumnName
                            GC.Name = DC.ColumnName
                            GC.HeaderText = DC.ColumnName
                            GC.SortMode = DataGridViewColumnSortMode.NotSortable
                            View.Columns.Add(GC)
                        Next
                    End If
                    View.DataSource = value
                    If View.CurrentCell Is Nothing AndAlso View.Rows.Count > 0 AndAlso View.Columns.Count > 0 Then
                        View.CurrentCell = View.Rows(0).Cells(0)
                    End If
                Finally
                    Quiet = False
                End Try
                RowDirty = False
                LastRow = Row
                ' With no rows there is no row to move to.
                If View.Rows.Count > 0 Then RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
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
                If View.Rows.Count = 0 Then Return -1
                Return View.FirstDisplayedScrollingRowIndex
            End Get
        End Property

        Public Property CurrentCellVisible As Boolean
            Get
                If View.CurrentCell Is Nothing Then Return False
                Return Not View.GetCellDisplayRectangle(View.CurrentCell.ColumnIndex, View.CurrentCell.RowIndex, True).IsEmpty
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso View.CurrentCell IsNot Nothing AndAlso Not CurrentCellVisible Then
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
            CommitAll()
        End Sub

        Private Function CommitAll() As Boolean
            If View.IsCurrentCellInEditMode AndAlso Not View.EndEdit() Then Return False
            CommitRow(Row)
            Return True
        End Function

        ' Ends a row's edit so its values are in the table, then reports it.
        Private Sub CommitRow(ByVal r As Integer)
            If Not RowDirty Then Return
            RowDirty = False
            If r >= 0 AndAlso r < View.Rows.Count Then
                Dim RV As DataRowView = TryCast(View.Rows(r).DataBoundItem, DataRowView)
                If RV IsNot Nothing AndAlso RV.IsEdit Then RV.EndEdit()
            End If
            RaiseEvent AfterUpdate(Me, EventArgs.Empty)
        End Sub

        ' Leaving an edited row commits it.
        Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Quiet Then Return
            If Row <> LastRow Then
                CommitRow(LastRow)
                LastRow = Row
            End If
            RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
        End Sub

        Private Sub View_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs)
            If Quiet OrElse CheckCol >= 0 OrElse Not View.IsCurrentCellInEditMode Then Return
            Dim Old As Object = View.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim NewText As String = CStr(e.FormattedValue)
            If NewText = If(IsDBNull(Old) OrElse Old Is Nothing, "", CStr(Old)) Then Return
            Dim A As New BeforeColUpdateEventArgs(New C1DisplayColumn(Me, e.ColumnIndex), Old)
            CheckCol = e.ColumnIndex
            Pending = NewText
            Try
                RaiseEvent BeforeColUpdate(Me, A)
            Finally
                CheckCol = -1
            End Try
            If A.Cancel Then
                e.Cancel = True
                If View.EditingControl IsNot Nothing Then View.EditingControl.Text = CStr(Pending)
            End If
        End Sub

        Private Sub View_HeaderClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left Then Return
            If View.IsCurrentCellInEditMode AndAlso Not View.EndEdit() Then Return
            RaiseEvent HeadClick(Me, New ColEventArgs(e.ColumnIndex))
        End Sub

        ' Drop-down cells also take text that is not in the list.
        Private Sub View_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
            Dim CB As ComboBox = TryCast(e.Control, ComboBox)
            If CB Is Nothing Then Return
            CB.DropDownStyle = ComboBoxStyle.DropDown
            CB.Text = CStr(View.CurrentCell.FormattedValue)
        End Sub

        ' A click on a drop-down cell's button opens its list.
        Private Sub View_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.Button <> MouseButtons.Left Then Return
            Dim GC As DataGridViewColumn = View.Columns(e.ColumnIndex)
            If Not TypeOf GC Is DataGridViewComboBoxColumn OrElse GC.ReadOnly OrElse e.X < GC.Width - 18 Then Return
            If View.BeginEdit(False) AndAlso TypeOf View.EditingControl Is ComboBox Then CType(View.EditingControl, ComboBox).DroppedDown = True
        End Sub

        ' The value of a column in the current row; during BeforeColUpdate, the value being checked.
        Friend Function GetValue(ByVal col As Integer) As Object
            If col = CheckCol Then Return Pending
            If View.CurrentCell Is Nothing Then Return Nothing
            If col = View.CurrentCell.ColumnIndex AndAlso View.IsCurrentCellInEditMode Then Return View.EditingControl.Text
            Return View.CurrentRow.Cells(col).Value
        End Function

        Friend Sub SetValue(ByVal col As Integer, ByVal value As Object)
            If col = CheckCol Then
                Pending = value
            ElseIf View.CurrentCell IsNot Nothing Then
                If col = View.CurrentCell.ColumnIndex AndAlso View.IsCurrentCellInEditMode Then
                    View.EditingControl.Text = CStr(value)
                Else
                    View.CurrentRow.Cells(col).Value = value
                End If
            End If
        End Sub

        Friend Function CellValue(ByVal row As Integer, ByVal col As Integer) As Object
            Return View.Rows(row).Cells(col).Value
        End Function

        ' A column's value list lives with the column, so a new binding starts without one.
        Friend Function ItemsOf(ByVal col As C1DataColumn) As ValueItems
            Dim GC As DataGridViewColumn = View.Columns(col.Index)
            If GC.Tag Is Nothing Then GC.Tag = New ValueItems(col)
            Return CType(GC.Tag, ValueItems)
        End Function

        ' A column with a value list shows it as a drop-down of the items' values.
        Friend Sub ApplyPresentation(ByVal col As Integer)
            Dim Old As DataGridViewColumn = View.Columns(col)
            Dim VI As ValueItems = CType(Old.Tag, ValueItems)
            Dim GC As DataGridViewColumn
            ' CheckBox falls back to a plain text column and RadioButton becomes a drop-down.
            ' C1TrueDBGrid draws check boxes and radio buttons for these presentations.
            If VI.Presentation = PresentationEnum.Normal OrElse VI.Presentation = PresentationEnum.CheckBox Then
                GC = New DataGridViewTextBoxColumn
            Else
                Dim CC As New DataGridViewComboBoxColumn
                CC.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                CC.Sorted = VI.Presentation = PresentationEnum.SortedComboBox
                For Each V As ValueItem In VI.Values
                    If V.Value IsNot Nothing AndAlso Not IsDBNull(V.Value) Then CC.Items.Add(CStr(V.Value))
                Next
                GC = CC
            End If
            GC.DataPropertyName = Old.DataPropertyName
            GC.Name = Old.Name
            GC.HeaderText = Old.HeaderText
            GC.Width = Old.Width
            GC.ReadOnly = Old.ReadOnly
            GC.SortMode = DataGridViewColumnSortMode.NotSortable
            GC.Tag = VI
            Quiet = True
            Try
                Dim R As Integer = Row, C As Integer = Me.Col
                View.Columns.RemoveAt(col)
                View.Columns.Insert(col, GC)
                If R >= 0 Then View.CurrentCell = View.Rows(R).Cells(C)
            Finally
                Quiet = False
            End Try
        End Sub
    End Class

End Namespace
