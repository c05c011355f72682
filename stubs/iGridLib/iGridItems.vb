' Stands in for the 10Tec iGrid.NET control (TenTec.Windows.iGridLib), which cannot be had here:
' the columns, rows, cells, header and sort list of a grid, and their collections.

Namespace TenTec.Windows.iGridLib

    Public Class iGCol
        Friend ReadOnly Grid As iGrid
        Friend ReadOnly Width As Integer
        Friend ReadOnly ColHdrStyle As iGColHdrStyle
        Friend ReadOnly IncludeInSelect As Boolean
        Friend ReadOnly DefaultCellImageIndex As Integer
        ''' <summary>The type of the data column that FillWithData last put here: edits convert to it.</summary>
        Friend DataType As System.Type
        Private _text As Object
        Private _visible As Boolean

        Friend Sub New(grid As iGrid, index As Integer, p As iGColPattern)
            Me.Grid = grid
            Me.Index = index
            Key = p.Key
            _text = p.Text
            _visible = p.Visible
            Width = p.Width
            CellStyle = p.CellStyle
            ColHdrStyle = p.ColHdrStyle
            IncludeInSelect = p.IncludeInSelect
            DefaultCellImageIndex = p.DefaultCellImageIndex
            DefaultCellValue = p.DefaultCellValue
            SortType = p.SortType
            Cells = New iGColCellCollection(Me)
        End Sub

        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Key As String
        Public ReadOnly Property Cells As iGColCellCollection
        Public Property CellStyle As iGCellStyle
        Public Property DefaultCellValue As Object
        Public Property SortType As iGSortType
        Public Property Tag As Object

        ''' <summary>The header's text.</summary>
        Public Property Text As Object
            Get
                Return _text
            End Get
            Set(value As Object)
                _text = value
                Grid.Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Grid.Changed()
            End Set
        End Property
    End Class

    Public Class iGColCollection
        Private ReadOnly _grid As iGrid
        Friend ReadOnly List As New List(Of iGCol)

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        ''' <summary>A column by its index or by its key (keys compare without case, as data columns do).</summary>
        Default Public ReadOnly Property Item(indexOrKey As Object) As iGCol
            Get
                If TypeOf indexOrKey Is String Then
                    Dim col = Find(CStr(indexOrKey))
                    If col Is Nothing Then Throw New ArgumentException("No column with the key """ & CStr(indexOrKey) & """.")
                    Return col
                End If
                Return List(Convert.ToInt32(indexOrKey))
            End Get
        End Property

        Public Sub AddRange(patterns As iGColPattern())
            For Each p In patterns
                Add(p)
            Next
            _grid.Changed()
        End Sub

        Friend Sub Add(p As iGColPattern)
            Dim col As New iGCol(_grid, List.Count, p)
            List.Add(col)
            For Each row In _grid.Rows.List
                row.CellAt(col.Index)
            Next
        End Sub

        Friend Function Find(key As String) As iGCol
            Return List.Find(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class iGColCellCollection
        Implements IEnumerable(Of iGCell)

        Private ReadOnly _col As iGCol

        Friend Sub New(col As iGCol)
            _col = col
        End Sub

        ''' <summary>The column's cells from the first row down; a row removed on the way ends nothing.</summary>
        Public Iterator Function GetEnumerator() As IEnumerator(Of iGCell) Implements IEnumerable(Of iGCell).GetEnumerator
            Dim rows = _col.Grid.Rows.List
            Dim i = 0
            While i < rows.Count
                Yield rows(i).CellAt(_col.Index)
                i += 1
            End While
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class iGRow
        Friend ReadOnly Grid As iGrid
        Friend ReadOnly CellList As New List(Of iGCell)
        Friend Height As Integer
        Friend Selected As Boolean
        Friend IndexValue As Integer
        Private _backColor As Color

        Friend Sub New(grid As iGrid)
            Me.Grid = grid
            Height = grid.DefaultRow.Height
            Cells = New iGRowCellCollection(Me)
            For i = 0 To grid.Cols.List.Count - 1
                CellAt(i)
            Next
        End Sub

        Public ReadOnly Property Cells As iGRowCellCollection
        Public Property CellSelectable As iGBool = iGBool.True
        Public Property [ReadOnly] As iGBool

        ''' <summary>The row's place in the grid, -1 once removed.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return IndexValue
            End Get
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Grid.Invalidate()
            End Set
        End Property

        Friend Function CellAt(colIndex As Integer) As iGCell
            Do While CellList.Count <= colIndex
                CellList.Add(New iGCell(Me, Grid.Cols.List(CellList.Count)))
            Loop
            Return CellList(colIndex)
        End Function
    End Class

    Public Class iGRowCellCollection
        Private ReadOnly _row As iGRow

        Friend Sub New(row As iGRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(colIndexOrKey As Object) As iGCell
            Get
                Return _row.CellAt(_row.Grid.Cols(colIndexOrKey).Index)
            End Get
        End Property
    End Class

    Public Class iGRowCollection
        Implements IEnumerable(Of iGRow)

        Private ReadOnly _grid As iGrid
        Friend ReadOnly List As New List(Of iGRow)

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As iGRow
            Get
                Return List(index)
            End Get
        End Property

        Public Function Add() As iGRow
            Dim row = NewRow()
            _grid.Changed()
            Return row
        End Function

        Public Function AddRange(count As Integer) As iGRow()
            Dim added(count - 1) As iGRow
            For i = 0 To count - 1
                added(i) = NewRow()
            Next
            _grid.Changed()
            Return added
        End Function

        Friend Function NewRow() As iGRow
            Dim row As New iGRow(_grid) With {.IndexValue = List.Count}
            List.Add(row)
            Return row
        End Function

        Public Sub RemoveAt(index As Integer)
            Dim row = List(index)
            _grid.Forget(row)
            List.RemoveAt(index)
            Renumber(index)
            If row.Selected Then _grid.RaiseSelectionChanged()
            _grid.Changed()
        End Sub

        Public Sub Clear()
            Dim anySelected = List.Exists(Function(r) r.Selected)
            For Each row In List
                _grid.Forget(row)
            Next
            List.Clear()
            If anySelected Then _grid.RaiseSelectionChanged()
            _grid.Changed()
        End Sub

        ''' <summary>Gives every row the height its wrapped or multi-line text needs, at least DefaultRow.Height.</summary>
        Public Sub AutoHeight()
            _grid.AutoHeightRows()
        End Sub

        Friend Sub Renumber(from As Integer)
            For i = from To List.Count - 1
                List(i).IndexValue = i
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of iGRow) Implements IEnumerable(Of iGRow).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class iGSelectedRowCollection
        Implements IEnumerable(Of iGRow)

        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Private Function Selected() As List(Of iGRow)
            Return _grid.Rows.List.FindAll(Function(r) r.Selected)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Selected().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As iGRow
            Get
                Return Selected()(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of iGRow) Implements IEnumerable(Of iGRow).GetEnumerator
            Return Selected().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class iGCell
        Private ReadOnly _col As iGCol
        Private _value As Object
        Private _imageIndex As Integer
        Private _foreColor As Color

        Friend Sub New(row As iGRow, col As iGCol)
            Me.Row = row
            _col = col
            _value = col.DefaultCellValue
            _imageIndex = col.DefaultCellImageIndex
        End Sub

        Public ReadOnly Property Row As iGRow
        ''' <summary>Any object the program keeps with the cell; the grid does not show it.</summary>
        Public Property AuxValue As Object

        Public ReadOnly Property RowIndex As Integer
            Get
                Return Row.Index
            End Get
        End Property

        Public ReadOnly Property ColKey As String
            Get
                Return _col.Key
            End Get
        End Property

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
                Row.Grid.CellChanged()
            End Set
        End Property

        ''' <summary>An image of the style's ImageList; -1 shows none.</summary>
        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value
                Row.Grid.CellChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Row.Grid.CellChanged()
            End Set
        End Property

        ''' <summary>The cell's rectangle in the grid, or only what is in view of it.</summary>
        Public Function GetBounds(visiblePart As Boolean) As Rectangle
            Return Row.Grid.CellBounds(Row, _col, visiblePart)
        End Function
    End Class

    Public Class iGCellCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(rowIndex As Integer, colIndexOrKey As Object) As iGCell
            Get
                Return _grid.Rows(rowIndex).CellAt(_grid.Cols(colIndexOrKey).Index)
            End Get
        End Property
    End Class

    Public Class iGHeader
        Friend Sub New(grid As iGrid)
            Cells = New iGColHdrCollection(grid)
        End Sub

        Public Property Height As Integer = 20
        Public Property Visible As Boolean = True
        Public ReadOnly Property Cells As iGColHdrCollection
    End Class

    Public Class iGColHdrCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        ''' <summary>
        ''' The rowIndex argument is ignored, and each call makes a new header cell object that
        ''' reads and writes the column's Text, while iGrid itself can have several header rows,
        ''' which this index selects among.
        ''' </summary>
        Default Public ReadOnly Property Item(rowIndex As Integer, colIndexOrKey As Object) As iGColHdr
            Get
                Return New iGColHdr(_grid.Cols(colIndexOrKey))
            End Get
        End Property
    End Class

    Public Class iGColHdr
        Private ReadOnly _col As iGCol

        Friend Sub New(col As iGCol)
            _col = col
        End Sub

        Public Property Value As Object
            Get
                Return _col.Text
            End Get
            Set(value As Object)
                _col.Text = value
            End Set
        End Property
    End Class

    Public Class iGSortItem
        Friend Sub New(colIndex As Integer, sortOrder As iGSortOrder)
            Me.ColIndex = colIndex
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property ColIndex As Integer
        Public ReadOnly Property SortOrder As iGSortOrder
    End Class

    ''' <summary>The columns that Sort orders the rows by, first one first.</summary>
    Public Class iGSortObject
        Private ReadOnly _grid As iGrid
        Friend ReadOnly Items As New List(Of iGSortItem)

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As iGSortItem
            Get
                Return Items(index)
            End Get
        End Property

        Public Sub Add(colIndexOrKey As Object, Optional order As iGSortOrder = iGSortOrder.Ascending)
            Items.Add(New iGSortItem(_grid.Cols(colIndexOrKey).Index, order))
        End Sub

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

End Namespace
