' Stand-in for FarPoint Spread's FarPoint.Win.Spread namespace (the commercial grid control is not served by
' any registry): Cell, Column and Row, the handles SheetView.Cells, Columns and Rows give out, which read and
' write the sheet they come from. Written from this program's callers.

Namespace FarPoint.Win.Spread

    Public Class Cells
        Private ReadOnly _sheet As SheetView

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Return New Cell(_sheet, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Cell
            Get
                Return New Cell(_sheet, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As Cell
            Return Item(row, column)
        End Function

        Public Function [Get](ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Cell
            Return Item(row, column, row2, column2)
        End Function
    End Class

    ''' <summary>A cell, or a block of cells from (Row, Column) to (Row2, Column2); setters apply to the whole block.</summary>
    Public Class Cell
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _row As Integer, _column As Integer, _row2 As Integer, _column2 As Integer

        Friend Sub New(ByVal sheet As SheetView, ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            _sheet = sheet
            _row = row
            _column = column
            _row2 = Math.Max(row, row2)
            _column2 = Math.Max(column, column2)
        End Sub

        Public ReadOnly Property Row As Row
            Get
                Return _sheet.Rows(_row)
            End Get
        End Property

        Public ReadOnly Property Column As Column
            Get
                Return _sheet.Columns(_column)
            End Get
        End Property

        Private Sub ForEachCell(ByVal act As Action(Of CellData))
            For r As Integer = _row To _row2
                For c As Integer = _column To _column2
                    act(_sheet.EnsureCell(r, c))
                    _sheet.DropIfEmpty(r, c)
                Next
            Next
            _sheet.Invalidate()
        End Sub

        Private Function Peek() As CellData
            Return _sheet.PeekCell(_row, _column)
        End Function

        Public Property Value As Object
            Get
                Return _sheet.GetValue(_row, _column)
            End Get
            Set(ByVal v As Object)
                For r As Integer = _row To _row2
                    For c As Integer = _column To _column2
                        _sheet.SetValue(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Text As String
            Get
                Return _sheet.GetText(_row, _column)
            End Get
            Set(ByVal v As String)
                For r As Integer = _row To _row2
                    For c As Integer = _column To _column2
                        _sheet.SetText(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Note As String
            Get
                Return _sheet.GetNote(_row, _column)
            End Get
            Set(ByVal v As String)
                For r As Integer = _row To _row2
                    For c As Integer = _column To _column2
                        _sheet.SetNote(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return _sheet.GetTag(_row, _column)
            End Get
            Set(ByVal v As Object)
                For r As Integer = _row To _row2
                    For c As Integer = _column To _column2
                        _sheet.SetTag(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property CellType As CellType.BaseCellType
            Get
                Return _sheet.GetCellType(_row, _column)
            End Get
            Set(ByVal v As CellType.BaseCellType)
                ForEachCell(Sub(d) d.CellType = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing, Color.Empty, d.BackColor)
            End Get
            Set(ByVal v As Color)
                ForEachCell(Sub(d) d.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing, Color.Empty, d.ForeColor)
            End Get
            Set(ByVal v As Color)
                ForEachCell(Sub(d) d.ForeColor = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing OrElse d.Font Is Nothing, _sheet.Font(), d.Font)
            End Get
            Set(ByVal v As Font)
                ForEachCell(Sub(d) d.Font = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing OrElse Not d.HAlign.HasValue, CellHorizontalAlignment.General, d.HAlign.Value)
            End Get
            Set(ByVal v As CellHorizontalAlignment)
                ForEachCell(Sub(d) d.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing OrElse Not d.VAlign.HasValue, CellVerticalAlignment.General, d.VAlign.Value)
            End Get
            Set(ByVal v As CellVerticalAlignment)
                ForEachCell(Sub(d) d.VAlign = v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Dim d As CellData = Peek()
                If d IsNot Nothing AndAlso d.Locked.HasValue Then Return d.Locked.Value
                Return _sheet.Columns(_column).Locked OrElse _sheet.Rows(_row).Locked
            End Get
            Set(ByVal v As Boolean)
                ForEachCell(Sub(d) d.Locked = v)
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing, 1, d.RowSpan)
            End Get
            Set(ByVal v As Integer)
                ForEachCell(Sub(d) d.RowSpan = Math.Max(1, v))
            End Set
        End Property

        Public Property ColumnSpan As Integer
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing, 1, d.ColumnSpan)
            End Get
            Set(ByVal v As Integer)
                ForEachCell(Sub(d) d.ColumnSpan = Math.Max(1, v))
            End Set
        End Property

        Public Property Renderer As Object
            Get
                Dim d As CellData = Peek()
                Return If(d Is Nothing, Nothing, d.Renderer)
            End Get
            Set(ByVal v As Object)
                ForEachCell(Sub(d) d.Renderer = v)
            End Set
        End Property

        Public Sub ResetBackColor()
            BackColor = Color.Empty
        End Sub

        Public Sub ResetForeColor()
            ForeColor = Color.Empty
        End Sub
    End Class

    ''' <summary>A column of a sheet, or a block of columns from Index to Index2.</summary>
    Public Class Column
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _index As Integer, _index2 As Integer
        ''' <summary>For a header band line: the band's own line data instead of the sheet's.</summary>
        Private ReadOnly _band As Dictionary(Of Integer, LineData)

        Friend Sub New(ByVal sheet As SheetView, ByVal index As Integer, ByVal index2 As Integer, Optional ByVal band As Dictionary(Of Integer, LineData) = Nothing)
            _sheet = sheet
            _index = index
            _index2 = Math.Max(index, index2)
            _band = band
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Private Function Peek() As LineData
            If _band IsNot Nothing Then
                Dim d As LineData = Nothing
                _band.TryGetValue(_index, d)
                Return d
            End If
            If _sheet Is Nothing Then Return Nothing
            If _index = -1 Then Return _sheet.DefaultColumn
            Return _sheet.PeekColumn(_index)
        End Function

        Private Sub Apply(ByVal act As Action(Of LineData))
            If _sheet Is Nothing Then Return
            For i As Integer = _index To _index2
                If _band IsNot Nothing Then
                    Dim d As LineData = Nothing
                    If Not _band.TryGetValue(i, d) Then
                        d = New LineData()
                        _band(i) = d
                    End If
                    act(d)
                ElseIf i = -1 Then
                    act(_sheet.DefaultColumn)
                Else
                    act(_sheet.EnsureColumn(i))
                End If
            Next
            _sheet.Invalidate()
        End Sub

        Public Property Width As Single
            Get
                If _band IsNot Nothing Then
                    Dim d As LineData = Peek()
                    Return If(d Is Nothing OrElse d.Size < 0, SheetView.DefaultRowHeaderWidth, d.Size)
                End If
                If _sheet Is Nothing Then Return SheetView.DefaultColumnWidth
                Return _sheet.GetColumnWidth(_index)
            End Get
            Set(ByVal v As Single)
                Apply(Sub(d) d.Size = Math.Max(0, v))
            End Set
        End Property

        Public Sub ResetWidth()
            Apply(Sub(d) d.Size = -1)
        End Sub

        Public Property Label As String
            Get
                If _sheet Is Nothing OrElse _band IsNot Nothing Then Return ""
                Return _sheet.ColumnHeader.GetLabel(_index)
            End Get
            Set(ByVal v As String)
                If _sheet Is Nothing OrElse _band IsNot Nothing Then Return
                For i As Integer = _index To _index2
                    _sheet.ColumnHeader.SetLabel(i, v)
                Next
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Dim d As LineData = Peek()
                Return d Is Nothing OrElse d.Visible
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.Visible = v)
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Dim d As LineData = Peek()
                Return d Is Nothing OrElse d.Resizable
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.Resizable = v)
            End Set
        End Property

        Public Property CanFocus As Boolean
            Get
                Dim d As LineData = Peek()
                Return d Is Nothing OrElse d.CanFocus
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.CanFocus = v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Dim d As LineData = Peek()
                If d IsNot Nothing AndAlso d.Locked.HasValue Then Return d.Locked.Value
                Return _sheet IsNot Nothing AndAlso _sheet.DefaultStyle.Locked
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.Locked = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Nothing, d.Tag)
            End Get
            Set(ByVal v As Object)
                Apply(Sub(d) d.Tag = v)
            End Set
        End Property

        Public Property CellType As CellType.BaseCellType
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Nothing, d.CellType)
            End Get
            Set(ByVal v As CellType.BaseCellType)
                Apply(Sub(d) d.CellType = v)
            End Set
        End Property

        Public Property Editor As Object
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Nothing, d.Editor)
            End Get
            Set(ByVal v As Object)
                Apply(Sub(d) d.Editor = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Color.Empty, d.BackColor)
            End Get
            Set(ByVal v As Color)
                Apply(Sub(d) d.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Color.Empty, d.ForeColor)
            End Get
            Set(ByVal v As Color)
                Apply(Sub(d) d.ForeColor = v)
            End Set
        End Property

        Public Property LockBackColor As Color

        Public Property Font As Font
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing OrElse d.Font Is Nothing, If(_sheet Is Nothing, SystemFonts.DefaultFont, _sheet.Font()), d.Font)
            End Get
            Set(ByVal v As Font)
                Apply(Sub(d) d.Font = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing OrElse Not d.HAlign.HasValue, CellHorizontalAlignment.General, d.HAlign.Value)
            End Get
            Set(ByVal v As CellHorizontalAlignment)
                Apply(Sub(d) d.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing OrElse Not d.VAlign.HasValue, CellVerticalAlignment.General, d.VAlign.Value)
            End Get
            Set(ByVal v As CellVerticalAlignment)
                Apply(Sub(d) d.VAlign = v)
            End Set
        End Property

        Public Property CellPadding As CellPadding
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Nothing, d.CellPadding)
            End Get
            Set(ByVal v As CellPadding)
                Apply(Sub(d) d.CellPadding = v)
            End Set
        End Property

        Public Sub ResetBackColor()
            BackColor = Color.Empty
        End Sub

        Public Sub ResetForeColor()
            ForeColor = Color.Empty
        End Sub
    End Class

    Public Class Columns
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _band As Dictionary(Of Integer, LineData)
        Private ReadOnly _header As SheetHeader

        Friend Sub New(ByVal sheet As SheetView, Optional ByVal band As Dictionary(Of Integer, LineData) = Nothing, Optional ByVal header As SheetHeader = Nothing)
            _sheet = sheet
            _band = band
            _header = header
        End Sub

        ''' <summary>Defaults for the columns not set one by one.</summary>
        Public ReadOnly Property [Default] As Column
            Get
                Return New Column(_sheet, -1, -1, _band)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return New Column(_sheet, index, index, _band)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer, ByVal index2 As Integer) As Column
            Get
                Return New Column(_sheet, index, index2, _band)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Column
            Return Item(index)
        End Function

        Public Function [Get](ByVal index As Integer, ByVal index2 As Integer) As Column
            Return Item(index, index2)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                If _header IsNot Nothing Then Return _header.BandCount
                Return _sheet.ColumnCount
            End Get
        End Property

        Public Sub Add(ByVal index As Integer, ByVal count As Integer)
            _sheet.AddColumns(index, count)
        End Sub

        Public Sub Remove(ByVal index As Integer, ByVal count As Integer)
            _sheet.RemoveColumns(index, count)
        End Sub
    End Class

    ''' <summary>A row of a sheet, or a block of rows from Index to Index2.</summary>
    Public Class Row
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _index As Integer, _index2 As Integer
        ''' <summary>For a header band line: the band's own line data instead of the sheet's.</summary>
        Private ReadOnly _band As Dictionary(Of Integer, LineData)

        Friend Sub New(ByVal sheet As SheetView, ByVal index As Integer, ByVal index2 As Integer, Optional ByVal band As Dictionary(Of Integer, LineData) = Nothing)
            _sheet = sheet
            _index = index
            _index2 = Math.Max(index, index2)
            _band = band
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Private Function Peek() As LineData
            If _band IsNot Nothing Then
                Dim d As LineData = Nothing
                _band.TryGetValue(_index, d)
                Return d
            End If
            If _sheet Is Nothing Then Return Nothing
            If _index = -1 Then Return _sheet.DefaultRow
            Return _sheet.PeekRow(_index)
        End Function

        Private Sub Apply(ByVal act As Action(Of LineData))
            If _sheet Is Nothing Then Return
            For i As Integer = _index To _index2
                If _band IsNot Nothing Then
                    Dim d As LineData = Nothing
                    If Not _band.TryGetValue(i, d) Then
                        d = New LineData()
                        _band(i) = d
                    End If
                    act(d)
                ElseIf i = -1 Then
                    act(_sheet.DefaultRow)
                Else
                    act(_sheet.EnsureRow(i))
                End If
            Next
            _sheet.Invalidate()
        End Sub

        Public Property Height As Single
            Get
                If _band IsNot Nothing Then
                    Dim d As LineData = Peek()
                    Return If(d Is Nothing OrElse d.Size < 0, SheetView.DefaultRowHeight, d.Size)
                End If
                If _sheet Is Nothing Then Return SheetView.DefaultRowHeight
                Return _sheet.GetRowHeight(_index)
            End Get
            Set(ByVal v As Single)
                Apply(Sub(d) d.Size = Math.Max(0, v))
            End Set
        End Property

        Public Sub ResetHeight()
            Apply(Sub(d) d.Size = -1)
        End Sub

        Public Property Label As String
            Get
                If _sheet Is Nothing OrElse _band IsNot Nothing Then Return ""
                Return _sheet.RowHeader.GetLabel(_index)
            End Get
            Set(ByVal v As String)
                If _sheet Is Nothing OrElse _band IsNot Nothing Then Return
                For i As Integer = _index To _index2
                    _sheet.RowHeader.SetLabel(i, v)
                Next
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Dim d As LineData = Peek()
                Return d Is Nothing OrElse d.Visible
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.Visible = v)
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Dim d As LineData = Peek()
                Return d Is Nothing OrElse d.Resizable
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.Resizable = v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Dim d As LineData = Peek()
                Return d IsNot Nothing AndAlso d.Locked.HasValue AndAlso d.Locked.Value
            End Get
            Set(ByVal v As Boolean)
                Apply(Sub(d) d.Locked = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Nothing, d.Tag)
            End Get
            Set(ByVal v As Object)
                Apply(Sub(d) d.Tag = v)
            End Set
        End Property

        Public Property CellType As CellType.BaseCellType
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Nothing, d.CellType)
            End Get
            Set(ByVal v As CellType.BaseCellType)
                Apply(Sub(d) d.CellType = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Color.Empty, d.BackColor)
            End Get
            Set(ByVal v As Color)
                Apply(Sub(d) d.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing, Color.Empty, d.ForeColor)
            End Get
            Set(ByVal v As Color)
                Apply(Sub(d) d.ForeColor = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing OrElse d.Font Is Nothing, If(_sheet Is Nothing, SystemFonts.DefaultFont, _sheet.Font()), d.Font)
            End Get
            Set(ByVal v As Font)
                Apply(Sub(d) d.Font = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing OrElse Not d.HAlign.HasValue, CellHorizontalAlignment.General, d.HAlign.Value)
            End Get
            Set(ByVal v As CellHorizontalAlignment)
                Apply(Sub(d) d.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Dim d As LineData = Peek()
                Return If(d Is Nothing OrElse Not d.VAlign.HasValue, CellVerticalAlignment.General, d.VAlign.Value)
            End Get
            Set(ByVal v As CellVerticalAlignment)
                Apply(Sub(d) d.VAlign = v)
            End Set
        End Property

        Public Sub ResetBackColor()
            BackColor = Color.Empty
        End Sub
    End Class

    Public Class Rows
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _band As Dictionary(Of Integer, LineData)
        Private ReadOnly _header As SheetHeader

        Friend Sub New(ByVal sheet As SheetView, Optional ByVal band As Dictionary(Of Integer, LineData) = Nothing, Optional ByVal header As SheetHeader = Nothing)
            _sheet = sheet
            _band = band
            _header = header
        End Sub

        ''' <summary>Defaults for the rows not set one by one.</summary>
        Public ReadOnly Property [Default] As Row
            Get
                Return New Row(_sheet, -1, -1, _band)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return New Row(_sheet, index, index, _band)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer, ByVal index2 As Integer) As Row
            Get
                Return New Row(_sheet, index, index2, _band)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Row
            Return Item(index)
        End Function

        Public Function [Get](ByVal index As Integer, ByVal index2 As Integer) As Row
            Return Item(index, index2)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                If _header IsNot Nothing Then Return _header.BandCount
                Return _sheet.RowCount
            End Get
        End Property

        Public Sub Add(ByVal index As Integer, ByVal count As Integer)
            _sheet.AddRows(index, count)
        End Sub

        Public Sub Remove(ByVal index As Integer, ByVal count As Integer)
            _sheet.RemoveRows(index, count)
        End Sub
    End Class

End Namespace
