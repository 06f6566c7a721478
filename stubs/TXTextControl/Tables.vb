' Stand-in for the tables of TX Text Control (namespace TXTextControl): Table, its rows, columns
' and cells, and the cell format. Written from the program's calls only. A table is kept as a
' block of the document's text: one line per row, the cells of a row parted by tabs, and the
' columns lined up on tab stops made from the column widths (in twips). Cell borders, colours and
' merging are kept as set but not drawn.

Namespace TXTextControl

    Public Class TableCellFormat
        Public Property VerticalAlignment As VerticalAlignment
        Public Property BackColor As Color = Color.Transparent
        Public Property TopBorderWidth As Integer
        Public Property TopBorderColor As Color = Color.Black
        Public Property BottomBorderWidth As Integer
        Public Property BottomBorderColor As Color = Color.Black
        Public Property LeftBorderWidth As Integer
        Public Property LeftBorderColor As Color = Color.Black
        Public Property RightBorderWidth As Integer
        Public Property RightBorderColor As Color = Color.Black
    End Class

    Public Class TableCell
        Private ReadOnly _table As Table
        Private ReadOnly _row As Integer
        Private ReadOnly _column As Integer
        Private ReadOnly _cellFormat As New TableCellFormat()

        Friend Sub New(ByVal table As Table, ByVal row As Integer, ByVal column As Integer)
            _table = table
            _row = row
            _column = column
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return _column
            End Get
        End Property

        ''' <summary>1-based document position of the cell's first character.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _table.CellPosition(_row, _column) + 1
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return _table._texts(_row, _column).Length
            End Get
        End Property

        Public Property Text As String
            Get
                Return _table._texts(_row, _column)
            End Get
            Set(ByVal value As String)
                _table.SetCellText(_row, _column, value)
            End Set
        End Property

        Public ReadOnly Property CellFormat As TableCellFormat
            Get
                Return _cellFormat
            End Get
        End Property
    End Class

    Public Class TableRow
        Private ReadOnly _table As Table
        Private ReadOnly _row As Integer
        Private ReadOnly _cellFormat As New TableCellFormat()

        Friend Sub New(ByVal table As Table, ByVal row As Integer)
            _table = table
            _row = row
        End Sub

        Public ReadOnly Property CellFormat As TableCellFormat
            Get
                Return _cellFormat
            End Get
        End Property

        ''' <summary>In twips.</summary>
        Public Property MinimumHeight As Integer
        Public Property IsHeader As Boolean

        Public Sub [Select]()
            _table.SelectRange(_table.CellPosition(_row, 1), _table.RowLength(_row))
        End Sub
    End Class

    Public Class TableColumn
        Private ReadOnly _table As Table
        Private ReadOnly _column As Integer
        Private ReadOnly _cellFormat As New TableCellFormat()
        Friend _width As Integer

        Friend Sub New(ByVal table As Table, ByVal column As Integer, ByVal width As Integer)
            _table = table
            _column = column
            _width = width
        End Sub

        Public ReadOnly Property CellFormat As TableCellFormat
            Get
                Return _cellFormat
            End Get
        End Property

        ''' <summary>In twips; the tab stops of the table's lines follow the column widths.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = Math.Max(0, value)
                _table.ApplyTabStops()
            End Set
        End Property

        ''' <summary>Selects the column's cells: the first one in the control, all of them for formatting.</summary>
        Public Sub [Select]()
            Dim ranges As New List(Of Point)
            For r As Integer = 1 To _table.RowCount
                ranges.Add(New Point(_table.CellPosition(r, _column), _table._texts(r, _column).Length))
            Next
            _table.SelectRanges(ranges)
        End Sub
    End Class

    Public Class TableCellCollection
        Implements IEnumerable

        Private ReadOnly _table As Table

        Friend Sub New(ByVal table As Table)
            _table = table
        End Sub

        Public Function GetItem(ByVal row As Integer, ByVal column As Integer) As TableCell
            Return _table.Cell(row, column)
        End Function

        ''' <summary>The cell at the input position, or Nothing.</summary>
        Public Function GetItem() As TableCell
            Return _table.CellAt(_table.Owner.SelectionStart)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim cells As New List(Of TableCell)
            For r As Integer = 1 To _table.RowCount
                For c As Integer = 1 To _table.ColumnCount
                    cells.Add(_table.Cell(r, c))
                Next
            Next
            Return cells.GetEnumerator()
        End Function
    End Class

    Public Class TableRowCollection
        Private ReadOnly _table As Table

        Friend Sub New(ByVal table As Table)
            _table = table
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _table.RowCount
            End Get
        End Property

        Public Function GetItem(ByVal row As Integer) As TableRow
            Return _table._rows(row - 1)
        End Function
    End Class

    Public Class TableColumnCollection
        Private ReadOnly _table As Table

        Friend Sub New(ByVal table As Table)
            _table = table
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _table.ColumnCount
            End Get
        End Property

        Public Function GetItem(ByVal column As Integer) As TableColumn
            Return _table._columns(column - 1)
        End Function
    End Class

    Public Class Table
        Friend ReadOnly Owner As TextControl
        Friend _start As Integer
        Friend _texts As String(,)
        Friend ReadOnly _rows As New List(Of TableRow)
        Friend ReadOnly _columns As New List(Of TableColumn)
        Private ReadOnly _cells As TableCell(,)
        Private ReadOnly _cellCollection As TableCellCollection
        Private ReadOnly _rowCollection As TableRowCollection
        Private ReadOnly _columnCollection As TableColumnCollection

        Friend Sub New(ByVal owner As TextControl, ByVal rows As Integer, ByVal columns As Integer, ByVal id As Integer, ByVal columnWidth As Integer)
            Me.Owner = owner
            Me.ID = id
            ReDim _texts(rows, columns)
            ReDim _cells(rows, columns)
            For r As Integer = 1 To rows
                _rows.Add(New TableRow(Me, r))
                For c As Integer = 1 To columns
                    _texts(r, c) = ""
                    _cells(r, c) = New TableCell(Me, r, c)
                Next
            Next
            For c As Integer = 1 To columns
                _columns.Add(New TableColumn(Me, c, columnWidth))
            Next
            _cellCollection = New TableCellCollection(Me)
            _rowCollection = New TableRowCollection(Me)
            _columnCollection = New TableColumnCollection(Me)
        End Sub

        Public Property ID As Integer

        Public ReadOnly Property Cells As TableCellCollection
            Get
                Return _cellCollection
            End Get
        End Property

        Public ReadOnly Property Rows As TableRowCollection
            Get
                Return _rowCollection
            End Get
        End Property

        Public ReadOnly Property Columns As TableColumnCollection
            Get
                Return _columnCollection
            End Get
        End Property

        Friend ReadOnly Property RowCount As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        Friend ReadOnly Property ColumnCount As Integer
            Get
                Return _columns.Count
            End Get
        End Property

        ''' <summary>Characters of a row's line, its tabs included and its line break not.</summary>
        Friend Function RowLength(ByVal row As Integer) As Integer
            Dim n As Integer = ColumnCount - 1
            For c As Integer = 1 To ColumnCount
                n += _texts(row, c).Length
            Next
            Return n
        End Function

        ''' <summary>The block's length in the document: every row and its line break.</summary>
        Friend ReadOnly Property BlockLength As Integer
            Get
                Dim n As Integer = 0
                For r As Integer = 1 To RowCount
                    n += RowLength(r) + 1
                Next
                Return n
            End Get
        End Property

        Friend Function BlockText() As String
            Dim sb As New System.Text.StringBuilder()
            For r As Integer = 1 To RowCount
                For c As Integer = 1 To ColumnCount
                    If c > 1 Then sb.Append(vbTab)
                    sb.Append(_texts(r, c))
                Next
                sb.Append(vbLf)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>0-based document position of a cell's first character.</summary>
        Friend Function CellPosition(ByVal row As Integer, ByVal column As Integer) As Integer
            Dim pos As Integer = _start
            For r As Integer = 1 To row - 1
                pos += RowLength(r) + 1
            Next
            For c As Integer = 1 To column - 1
                pos += _texts(row, c).Length + 1
            Next
            Return pos
        End Function

        Friend Function Contains(ByVal position As Integer) As Boolean
            Return position >= _start AndAlso position < _start + BlockLength
        End Function

        Friend Function Cell(ByVal row As Integer, ByVal column As Integer) As TableCell
            If row < 1 OrElse row > RowCount OrElse column < 1 OrElse column > ColumnCount Then Return Nothing
            Return _cells(row, column)
        End Function

        Friend Function CellAt(ByVal position As Integer) As TableCell
            If Not Contains(position) Then Return Nothing
            For r As Integer = 1 To RowCount
                For c As Integer = 1 To ColumnCount
                    Dim p As Integer = CellPosition(r, c)
                    If position >= p AndAlso position <= p + _texts(r, c).Length Then Return _cells(r, c)
                Next
            Next
            Return Nothing
        End Function

        Friend Sub SetCellText(ByVal row As Integer, ByVal column As Integer, ByVal value As String)
            If value Is Nothing Then value = ""
            ' A cell stays on its row's line, so line breaks and tabs inside it become spaces.
            value = value.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
            Dim pos As Integer = CellPosition(row, column)
            Dim oldLength As Integer = _texts(row, column).Length
            _texts(row, column) = value
            Owner.ReplaceRange(pos, oldLength, value, Me)
        End Sub

        Friend Sub SelectRange(ByVal start As Integer, ByVal length As Integer)
            Owner.Select(start, length)
        End Sub

        Friend Sub SelectRanges(ByVal ranges As List(Of Point))
            If ranges.Count = 0 Then Exit Sub
            Owner.Select(ranges(0).X, ranges(0).Y)
            Owner._extraRanges = ranges
        End Sub

        ''' <summary>Sets the tab stops of the table's lines from the column widths.</summary>
        Friend Sub ApplyTabStops()
            Dim stops As New List(Of Integer)
            Dim x As Integer = 0
            For c As Integer = 1 To ColumnCount - 1
                x += _columns(c - 1)._width
                stops.Add(x)
            Next
            Owner.SetTabStops(_start, BlockLength, stops.ToArray())
        End Sub

        ''' <summary>Selects the whole table.</summary>
        Public Sub [Select]()
            Owner.Select(_start, Math.Max(0, BlockLength - 1))
        End Sub

        ''' <summary>Merging is kept as a no-op: the cells stay on their tab stops.</summary>
        Public Function MergeCells() As Boolean
            Return True
        End Function

        ''' <summary>Ends the table at the input position's row: the caret goes to the paragraph after the table.</summary>
        Public Function Split(ByVal position As TableAddPosition) As Boolean
            Owner.Select(_start + BlockLength, 0)
            Return True
        End Function
    End Class

    Public Class TableCollection
        Implements IEnumerable

        Private ReadOnly _owner As TextControl
        Friend ReadOnly _items As New List(Of Table)

        Friend Sub New(ByVal owner As TextControl)
            _owner = owner
        End Sub

        Public Property GridLines As Boolean = True


        ''' <summary>Inserts an empty table at the input position, starting a new line first if needed.</summary>
        Public Function Add(ByVal rows As Integer, ByVal columns As Integer, ByVal id As Integer) As Boolean
            If rows < 1 OrElse columns < 1 Then Return False
            Return _owner.InsertTable(rows, columns, id) IsNot Nothing
        End Function

        Public Function GetItem(ByVal id As Integer) As Table
            For Each t As Table In _items
                If t.ID = id Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>The table at the input position, or Nothing.</summary>
        Public Function GetItem() As Table
            Dim pos As Integer = _owner.SelectionStart
            For Each t As Table In _items
                If t.Contains(pos) Then Return t
            Next
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Table)(_items).GetEnumerator()
        End Function
    End Class

End Namespace
