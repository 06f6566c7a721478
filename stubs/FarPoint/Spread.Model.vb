' Stand-in for FarPoint Spread's FarPoint.Win.Spread.Model namespace (the commercial grid control is not
' served by any registry). Written from this program's callers: cell ranges, the selection model and the
' enumerations the code names.

Namespace FarPoint.Win.Spread.Model

    ''' <summary>A block of cells: first row and column, and how many rows and columns. -1 stands for all.</summary>
    Public Class CellRange
        Public ReadOnly Row As Integer
        Public ReadOnly Column As Integer
        Public ReadOnly RowCount As Integer
        Public ReadOnly ColumnCount As Integer

        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Me.Row = row
            Me.Column = column
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub

        Public Function Contains(ByVal row As Integer, ByVal column As Integer) As Boolean
            Dim rowIn As Boolean = (Me.Row = -1) OrElse (row >= Me.Row AndAlso row < Me.Row + Me.RowCount)
            Dim colIn As Boolean = (Me.Column = -1) OrElse (column >= Me.Column AndAlso column < Me.Column + Me.ColumnCount)
            Return rowIn AndAlso colIn
        End Function

        ''' <summary>True when the range lies inside the sheet (-1 stands for whole rows or columns).</summary>
        Public Function IsValidRange(ByVal sheet As SheetView, ByVal allowEmpty As Boolean) As Boolean
            If sheet Is Nothing Then Return False
            If Not allowEmpty AndAlso ((Row <> -1 AndAlso RowCount <= 0) OrElse (Column <> -1 AndAlso ColumnCount <= 0)) Then Return False
            If Row < -1 OrElse Column < -1 Then Return False
            If Row <> -1 AndAlso Row + Math.Max(0, RowCount) > sheet.RowCount Then Return False
            If Column <> -1 AndAlso Column + Math.Max(0, ColumnCount) > sheet.ColumnCount Then Return False
            Return True
        End Function

        Public Function IntersectColumn(ByVal column As Integer) As Boolean
            Return Me.Column = -1 OrElse (column >= Me.Column AndAlso column < Me.Column + ColumnCount)
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("CellRange(Row={0}, Column={1}, RowCount={2}, ColumnCount={3})", Row, Column, RowCount, ColumnCount)
        End Function
    End Class

    Public Enum SelectionPolicy
        [Single] = 0
        Range = 1
        MultiRange = 2
    End Enum

    Public Enum SelectionUnit
        Cell = 0
        Row = 1
        Column = 2
    End Enum

    Public Enum ReferenceStyle
        A1 = 0
        R1C1 = 1
    End Enum

    ''' <summary>The selection of a sheet: a list of ranges kept by the sheet.</summary>
    Public Class DefaultSheetSelectionModel
        Private ReadOnly _ranges As New List(Of CellRange)

        Public Event Changed As EventHandler

        Public ReadOnly Property Count As Integer
            Get
                Return _ranges.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As CellRange
            Get
                Return _ranges(index)
            End Get
        End Property

        Public Property SelectionPolicy As SelectionPolicy = SelectionPolicy.MultiRange
        Public Property SelectionUnit As SelectionUnit = SelectionUnit.Cell

        Public Sub ClearSelection()
            _ranges.Clear()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub AddSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            If SelectionPolicy <> SelectionPolicy.MultiRange Then _ranges.Clear()
            _ranges.Add(New CellRange(row, column, rowCount, columnCount))
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub SetSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            _ranges.Clear()
            AddSelection(row, column, rowCount, columnCount)
        End Sub

        Public Sub RemoveSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            _ranges.RemoveAll(Function(r) r.Row = row AndAlso r.Column = column AndAlso r.RowCount = rowCount AndAlso r.ColumnCount = columnCount)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function IsSelected(ByVal row As Integer, ByVal column As Integer) As Boolean
            For Each r As CellRange In _ranges
                If r.Contains(row, column) Then Return True
            Next
            Return False
        End Function

        Public Function IsAnyCellInRowSelected(ByVal row As Integer) As Boolean
            For Each r As CellRange In _ranges
                If r.Row = -1 OrElse (row >= r.Row AndAlso row < r.Row + r.RowCount) Then Return True
            Next
            Return False
        End Function

        Public Function IsAnyCellInColumnSelected(ByVal column As Integer) As Boolean
            For Each r As CellRange In _ranges
                If r.Column = -1 OrElse (column >= r.Column AndAlso column < r.Column + r.ColumnCount) Then Return True
            Next
            Return False
        End Function

        Friend Function ToArray() As CellRange()
            Return _ranges.ToArray()
        End Function
    End Class

    ''' <summary>The models of a sheet, as SheetView.Models hands them out.</summary>
    Public Class SheetViewModels
        Private ReadOnly _sheet As SheetView

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public ReadOnly Property Selection As DefaultSheetSelectionModel
            Get
                Return _sheet.SelectionModel
            End Get
        End Property

        Public ReadOnly Property Data As SheetView
            Get
                Return _sheet
            End Get
        End Property
    End Class

End Namespace
