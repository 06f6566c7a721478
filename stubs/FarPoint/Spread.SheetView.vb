' Stand-in for FarPoint Spread's FarPoint.Win.Spread namespace, part 2 of 3 (the commercial grid control is
' not served by any registry): SheetView, the sheet that keeps its cells, rows, columns, headers, selection
' and active cell, and the Cell, Column and Row objects that reach into it. Written from this program's callers.


Namespace FarPoint.Win.Spread

    ''' <summary>What one cell holds beyond the defaults of its row, column and sheet.</summary>
    Friend NotInheritable Class CellData
        Public Value As Object
        Public Note As String
        Public Tag As Object
        Public CellType As CellType.BaseCellType
        Public BackColor As Color
        Public ForeColor As Color
        Public Font As Font
        Public HAlign As CellHorizontalAlignment?
        Public VAlign As CellVerticalAlignment?
        Public Locked As Boolean?
        Public RowSpan As Integer = 1
        Public ColumnSpan As Integer = 1
        Public Renderer As Object

        Public Function IsEmpty() As Boolean
            Return Value Is Nothing AndAlso Note Is Nothing AndAlso Tag Is Nothing AndAlso CellType Is Nothing AndAlso
                BackColor.IsEmpty AndAlso ForeColor.IsEmpty AndAlso Font Is Nothing AndAlso Not HAlign.HasValue AndAlso Not VAlign.HasValue AndAlso
                Not Locked.HasValue AndAlso RowSpan = 1 AndAlso ColumnSpan = 1 AndAlso Renderer Is Nothing
        End Function

        Public Function Copy() As CellData
            Return DirectCast(MemberwiseClone(), CellData)
        End Function
    End Class

    ''' <summary>What one row or column holds: size, label, visibility and the defaults of its cells.</summary>
    Friend NotInheritable Class LineData
        Public Size As Single = -1
        Public Label As String
        Public Visible As Boolean = True
        Public Resizable As Boolean = True
        Public Tag As Object
        Public CellType As CellType.BaseCellType
        Public BackColor As Color
        Public ForeColor As Color
        Public Font As Font
        Public HAlign As CellHorizontalAlignment?
        Public VAlign As CellVerticalAlignment?
        Public Locked As Boolean?
        Public CanFocus As Boolean = True
        Public CellPadding As CellPadding
        Public Editor As Object
    End Class

    ''' <summary>
    ''' A grid of cells: values, text, notes, tags and formats by row and column, with row and column
    ''' sizes and labels, column and row headers, the selection and the active cell.
    ''' </summary>
    <ToolboxItem(False)>
    Public Class SheetView
        Inherits Component
        Implements ISupportInitialize

        Friend Const DefaultColumnWidth As Integer = 60
        Friend Const DefaultRowHeight As Integer = 20
        Friend Const DefaultRowHeaderWidth As Integer = 40

        Private _cellMap As New Dictionary(Of Long, CellData)
        Private _columnMap As New Dictionary(Of Integer, LineData)
        Private _rowMap As New Dictionary(Of Integer, LineData)
        Private _rowCount As Integer = 500
        Private _columnCount As Integer = 26
        Private _activeRow As Integer
        Private _activeColumn As Integer
        Friend ReadOnly SelectionModel As New DefaultSheetSelectionModel()
        Private _zoom As Single = 1.0F
        ''' <summary>What Columns.Default and Rows.Default set: the size and defaults of lines not set one by one.</summary>
        Friend ReadOnly DefaultColumn As New LineData()
        Friend ReadOnly DefaultRow As New LineData()

        ''' <summary>The grid that shows this sheet (set when the sheet is added to a grid).</summary>
        Friend Owner As FpSpread

        Public Event CellChanged As SheetViewEventHandler

        Public Sub New()
            ColumnHeader = New SheetHeader(Me, True)
            RowHeader = New SheetHeader(Me, False)
            RowHeader.AutoText = HeaderAutoText.Numbers
            ColumnFooter = New SheetHeader(Me, True)
            ColumnFooter.Visible = False
            Models = New SheetViewModels(Me)
            Cells = New Cells(Me)
            Columns = New Columns(Me)
            Rows = New Rows(Me)
        End Sub

        Public Sub New(ByVal sheetName As String)
            Me.New()
            Me.SheetName = sheetName
        End Sub

#Region "Plain settings"
        Public Property SheetName As String = "Sheet1"
        Public Property Visible As Boolean = True
        Public Property Protect As Boolean
        Public Property ReferenceStyle As ReferenceStyle = ReferenceStyle.A1
        Public Property AutoCalculation As Boolean = True
        Public Property AutoUpdateNotes As Boolean
        Public Property GrayAreaBackColor As Color = SystemColors.ControlDark
        Public Property GridLineColor As Color = Color.FromArgb(208, 215, 229)
        Public Property SelectionBackColor As Color
        Public Property Tag As Object
        Public Property FrozenRowCount As Integer
        Public Property FrozenColumnCount As Integer
        Public Property PrintInfo As New PrintInfo()
        Public ReadOnly Property DefaultStyle As New StyleInfo()
        Public ReadOnly Property SheetCornerStyle As New StyleInfo()
        Public ReadOnly Property ColumnFooterSheetCornerStyle As New StyleInfo()
        Public ReadOnly Property FilterBarHeaderStyle As New StyleInfo()
        Public ReadOnly Property FilterBar As New SheetFilterBar()
        Public ReadOnly Property ColumnHeader As SheetHeader
        Public ReadOnly Property RowHeader As SheetHeader
        Public ReadOnly Property ColumnFooter As SheetHeader
        Public ReadOnly Property SheetCorner As New SheetCornerInfo(Me)
        Public Property OperationMode As OperationMode = OperationMode.Normal
        Public ReadOnly Property Models As SheetViewModels
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Rows As Rows

        Public Property SelectionPolicy As SelectionPolicy
            Get
                Return SelectionModel.SelectionPolicy
            End Get
            Set(ByVal value As SelectionPolicy)
                SelectionModel.SelectionPolicy = value
            End Set
        End Property

        Public Property SelectionUnit As SelectionUnit
            Get
                Return SelectionModel.SelectionUnit
            End Get
            Set(ByVal value As SelectionUnit)
                SelectionModel.SelectionUnit = value
            End Set
        End Property

        Public Property ZoomFactor As Single
            Get
                Return _zoom
            End Get
            Set(ByVal value As Single)
                _zoom = If(value <= 0, 1.0F, value)
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property FpSpread As FpSpread
            Get
                Return Owner
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub Invalidate()
            If Owner IsNot Nothing AndAlso Owner.ActiveSheet Is Me Then Owner.Invalidate()
        End Sub
#End Region

#Region "Size"
        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(0, value)
                If value < _rowCount Then TrimCells(value, _columnCount)
                _rowCount = value
                If _activeRow >= value Then _activeRow = Math.Max(0, value - 1)
                Invalidate()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _columnCount
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(0, value)
                If value < _columnCount Then TrimCells(_rowCount, value)
                _columnCount = value
                If _activeColumn >= value Then _activeColumn = Math.Max(0, value - 1)
                Invalidate()
            End Set
        End Property

        Private Sub TrimCells(ByVal rows As Integer, ByVal cols As Integer)
            Dim gone As New List(Of Long)
            For Each k As Long In _cellMap.Keys
                If RowOf(k) >= rows OrElse ColOf(k) >= cols Then gone.Add(k)
            Next
            For Each k As Long In gone
                _cellMap.Remove(k)
            Next
            Touch()
            For Each i As Integer In _rowMap.Keys.Where(Function(x) x >= rows).ToList()
                _rowMap.Remove(i)
            Next
            For Each i As Integer In _columnMap.Keys.Where(Function(x) x >= cols).ToList()
                _columnMap.Remove(i)
            Next
        End Sub

        ''' <summary>Index after the last row holding data.</summary>
        Public ReadOnly Property NonEmptyRowCount As Integer
            Get
                Return GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
            End Get
        End Property

        ''' <summary>Index after the last column holding data.</summary>
        Public ReadOnly Property NonEmptyColumnCount As Integer
            Get
                Return GetLastNonEmptyColumn(NonEmptyItemFlag.Data) + 1
            End Get
        End Property

        Public Function GetLastNonEmptyRow(ByVal flags As NonEmptyItemFlag) As Integer
            Return LastNonEmpty(flags)(0)
        End Function

        Public Function GetLastNonEmptyColumn(ByVal flags As NonEmptyItemFlag) As Integer
            Return LastNonEmpty(flags)(1)
        End Function

        ''' <summary>Counts every change to the cells, so the last non-empty row and column are found once per change.</summary>
        Private _version As Integer
        Private ReadOnly _lastCache As New Dictionary(Of NonEmptyItemFlag, Integer())
        Private _lastCacheVersion As Integer = -1

        Friend Sub Touch()
            _version += 1
        End Sub

        Private Function LastNonEmpty(ByVal flags As NonEmptyItemFlag) As Integer()
            If _lastCacheVersion <> _version Then
                _lastCache.Clear()
                _lastCacheVersion = _version
            End If
            Dim found As Integer() = Nothing
            If _lastCache.TryGetValue(flags, found) Then Return found
            Dim lastRow As Integer = -1, lastCol As Integer = -1
            For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                If HasContent(kv.Value, flags) Then
                    lastRow = Math.Max(lastRow, RowOf(kv.Key))
                    lastCol = Math.Max(lastCol, ColOf(kv.Key))
                End If
            Next
            found = New Integer() {lastRow, lastCol}
            _lastCache(flags) = found
            Return found
        End Function

        Private Shared Function HasContent(ByVal d As CellData, ByVal flags As NonEmptyItemFlag) As Boolean
            If d.Value IsNot Nothing AndAlso Not (TypeOf d.Value Is String AndAlso CStr(d.Value).Length = 0) Then Return True
            If (flags And NonEmptyItemFlag.Tag) <> 0 AndAlso d.Tag IsNot Nothing Then Return True
            If (flags And NonEmptyItemFlag.Style) <> 0 AndAlso Not d.IsEmpty() Then Return True
            Return False
        End Function
#End Region

#Region "Cell storage"
        Private Shared Function KeyOf(ByVal row As Integer, ByVal column As Integer) As Long
            Return (CLng(row) << 32) Or (CLng(column) And &HFFFFFFFFL)
        End Function

        Private Shared Function RowOf(ByVal key As Long) As Integer
            Return CInt(key >> 32)
        End Function

        Private Shared Function ColOf(ByVal key As Long) As Integer
            Return CInt(key And &HFFFFFFFFL)
        End Function

        Friend Function PeekCell(ByVal row As Integer, ByVal column As Integer) As CellData
            If row < 0 OrElse column < 0 Then Return Nothing
            Dim d As CellData = Nothing
            _cellMap.TryGetValue(KeyOf(row, column), d)
            Return d
        End Function

        Friend Function EnsureCell(ByVal row As Integer, ByVal column As Integer) As CellData
            If row < 0 OrElse column < 0 Then Throw New ArgumentOutOfRangeException(If(row < 0, "row", "column"))
            Touch()
            Dim k As Long = KeyOf(row, column)
            Dim d As CellData = Nothing
            If Not _cellMap.TryGetValue(k, d) Then
                d = New CellData()
                _cellMap(k) = d
            End If
            Return d
        End Function

        Friend Sub DropIfEmpty(ByVal row As Integer, ByVal column As Integer)
            Touch()
            Dim k As Long = KeyOf(row, column)
            Dim d As CellData = Nothing
            If _cellMap.TryGetValue(k, d) AndAlso d.IsEmpty() Then _cellMap.Remove(k)
        End Sub

        Friend Function PeekColumn(ByVal column As Integer) As LineData
            Dim d As LineData = Nothing
            _columnMap.TryGetValue(column, d)
            Return d
        End Function

        Friend Function EnsureColumn(ByVal column As Integer) As LineData
            Dim d As LineData = Nothing
            If Not _columnMap.TryGetValue(column, d) Then
                d = New LineData()
                _columnMap(column) = d
            End If
            Return d
        End Function

        Friend Function PeekRow(ByVal row As Integer) As LineData
            Dim d As LineData = Nothing
            _rowMap.TryGetValue(row, d)
            Return d
        End Function

        Friend Function EnsureRow(ByVal row As Integer) As LineData
            Dim d As LineData = Nothing
            If Not _rowMap.TryGetValue(row, d) Then
                d = New LineData()
                _rowMap(row) = d
            End If
            Return d
        End Function

        Friend Sub RaiseCellChanged(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            RaiseEvent CellChanged(Me, New SheetViewEventArgs(row, column, rowCount, columnCount))
            Invalidate()
        End Sub

        ''' <summary>The cell type that applies to a cell: its own, else its column's, row's or the sheet's.</summary>
        Public Function GetCellType(ByVal row As Integer, ByVal column As Integer) As CellType.BaseCellType
            Dim d As CellData = PeekCell(row, column)
            If d IsNot Nothing AndAlso d.CellType IsNot Nothing Then Return d.CellType
            Dim c As LineData = PeekColumn(column)
            If c IsNot Nothing AndAlso c.CellType IsNot Nothing Then Return c.CellType
            Dim r As LineData = PeekRow(row)
            If r IsNot Nothing AndAlso r.CellType IsNot Nothing Then Return r.CellType
            Return DefaultStyle.CellType
        End Function

        Public Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim d As CellData = PeekCell(row, column)
            If d Is Nothing Then Return Nothing
            Return d.Value
        End Function

        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            SetValue(row, column, value, False)
        End Sub

        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object, ByVal ignoreLocked As Boolean)
            If row < 0 OrElse column < 0 Then Return
            If TypeOf value Is DBNull Then value = Nothing
            If value Is Nothing Then
                Dim d As CellData = PeekCell(row, column)
                If d Is Nothing Then Return
                d.Value = Nothing
                DropIfEmpty(row, column)
            Else
                Dim d As CellData = EnsureCell(row, column)
                d.Value = value
            End If
            If row >= _rowCount Then _rowCount = row + 1
            If column >= _columnCount Then _columnCount = column + 1
            RaiseCellChanged(row, column, 1, 1)
        End Sub

        ''' <summary>The text a cell shows: its value formatted by its cell type.</summary>
        Public Function GetText(ByVal row As Integer, ByVal column As Integer) As String
            Dim v As Object = GetValue(row, column)
            If v Is Nothing Then Return ""
            Dim ct As CellType.BaseCellType = GetCellType(row, column)
            If ct Is Nothing Then ct = PlainType
            Return ct.FormatValue(v)
        End Function

        ''' <summary>Sets a cell from text: its cell type turns the text into the stored value.</summary>
        Public Sub SetText(ByVal row As Integer, ByVal column As Integer, ByVal text As String)
            Dim ct As CellType.BaseCellType = GetCellType(row, column)
            If ct Is Nothing Then ct = PlainType
            SetValue(row, column, ct.ParseText(text))
        End Sub

        Private Shared ReadOnly PlainType As New CellType.GeneralCellType()

        Public Function GetNote(ByVal row As Integer, ByVal column As Integer) As String
            Dim d As CellData = PeekCell(row, column)
            If d Is Nothing OrElse d.Note Is Nothing Then Return ""
            Return d.Note
        End Function

        Public Sub SetNote(ByVal row As Integer, ByVal column As Integer, ByVal note As String)
            If String.IsNullOrEmpty(note) Then
                Dim d As CellData = PeekCell(row, column)
                If d Is Nothing Then Return
                d.Note = Nothing
                DropIfEmpty(row, column)
            Else
                EnsureCell(row, column).Note = note
            End If
        End Sub

        Public Function GetTag(ByVal row As Integer, ByVal column As Integer) As Object
            Dim d As CellData = PeekCell(row, column)
            If d Is Nothing Then Return Nothing
            Return d.Tag
        End Function

        Public Sub SetTag(ByVal row As Integer, ByVal column As Integer, ByVal tag As Object)
            If tag Is Nothing Then
                Dim d As CellData = PeekCell(row, column)
                If d Is Nothing Then Return
                d.Tag = Nothing
                DropIfEmpty(row, column)
            Else
                EnsureCell(row, column).Tag = tag
            End If
        End Sub

        ''' <summary>Clears a block of cells: values only (dataOnly) or everything the cells hold.</summary>
        Public Sub ClearRange(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal dataOnly As Boolean)
            If row = -1 Then row = 0 : rowCount = _rowCount
            If column = -1 Then column = 0 : columnCount = _columnCount
            If rowCount <= 0 OrElse columnCount <= 0 Then Return
            Dim gone As New List(Of Long)
            For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                Dim r As Integer = RowOf(kv.Key), c As Integer = ColOf(kv.Key)
                If r >= row AndAlso r < row + rowCount AndAlso c >= column AndAlso c < column + columnCount Then
                    If dataOnly Then
                        kv.Value.Value = Nothing
                        If kv.Value.IsEmpty() Then gone.Add(kv.Key)
                    Else
                        gone.Add(kv.Key)
                    End If
                End If
            Next
            For Each k As Long In gone
                _cellMap.Remove(k)
            Next
            Touch()
            RaiseCellChanged(row, column, rowCount, columnCount)
        End Sub

        Public Sub Reset()
            _cellMap.Clear()
            Touch()
            _columnMap.Clear()
            _rowMap.Clear()
            SelectionModel.ClearSelection()
            _activeRow = 0
            _activeColumn = 0
            _rowCount = 500
            _columnCount = 26
            ColumnHeader.Clear()
            RowHeader.Clear()
            Invalidate()
        End Sub
#End Region

#Region "Rows and columns"
        Public Function GetColumnWidth(ByVal column As Integer) As Integer
            Dim d As LineData = PeekColumn(column)
            If d Is Nothing OrElse d.Size < 0 Then Return If(DefaultColumn.Size < 0, DefaultColumnWidth, CInt(DefaultColumn.Size))
            Return CInt(d.Size)
        End Function

        Public Sub SetColumnWidth(ByVal column As Integer, ByVal width As Integer)
            EnsureColumn(column).Size = Math.Max(0, width)
            Invalidate()
        End Sub

        Public Function GetRowHeight(ByVal row As Integer) As Integer
            Dim d As LineData = PeekRow(row)
            If d Is Nothing OrElse d.Size < 0 Then Return If(DefaultRow.Size < 0, DefaultRowHeight, CInt(DefaultRow.Size))
            Return CInt(d.Size)
        End Function

        Public Sub SetRowHeight(ByVal row As Integer, ByVal height As Integer)
            EnsureRow(row).Size = Math.Max(0, height)
            Invalidate()
        End Sub

        Friend Function Font() As Font
            If DefaultStyle.Font IsNot Nothing Then Return DefaultStyle.Font
            If Owner IsNot Nothing Then Return Owner.Font
            Return SystemFonts.DefaultFont
        End Function

        ''' <summary>Width that fits the widest text of the column, its label included.</summary>
        Public Function GetPreferredColumnWidth(ByVal column As Integer) As Single
            Return GetPreferredColumnWidth(column, False)
        End Function

        Public Function GetPreferredColumnWidth(ByVal column As Integer, ByVal ignoreHeaders As Boolean) As Single
            Dim widest As Single = 0
            Using bmp As New Bitmap(1, 1)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Dim f As Font = Font()
                    For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                        If ColOf(kv.Key) = column AndAlso kv.Value.Value IsNot Nothing Then
                            widest = Math.Max(widest, g.MeasureString(GetText(RowOf(kv.Key), column), If(kv.Value.Font, f)).Width)
                        End If
                    Next
                    If Not ignoreHeaders Then widest = Math.Max(widest, g.MeasureString(Columns(column).Label, f).Width)
                End Using
            End Using
            Return widest + 6
        End Function

        Public Function GetPreferredRowHeight(ByVal row As Integer) As Single
            Return GetPreferredRowHeight(row, False)
        End Function

        ''' <summary>Height that fits the tallest font of the row (the row header's text is measured unless ignoreHeaders).</summary>
        Public Function GetPreferredRowHeight(ByVal row As Integer, ByVal ignoreHeaders As Boolean) As Single
            Dim f As Font = Font()
            Dim tallest As Single = f.GetHeight() + 4
            For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                If RowOf(kv.Key) = row AndAlso kv.Value.Font IsNot Nothing Then tallest = Math.Max(tallest, kv.Value.Font.GetHeight() + 4)
            Next
            Return tallest
        End Function

        Public Property ColumnHeaderAutoText As HeaderAutoText
            Get
                Return ColumnHeader.AutoText
            End Get
            Set(ByVal value As HeaderAutoText)
                ColumnHeader.AutoText = value
                Invalidate()
            End Set
        End Property

        Public Property RowHeaderAutoText As HeaderAutoText
            Get
                Return RowHeader.AutoText
            End Get
            Set(ByVal value As HeaderAutoText)
                RowHeader.AutoText = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Joins a block of cells into one shown by its top-left cell.</summary>
        Public Sub AddSpanCell(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Dim d As CellData = EnsureCell(row, column)
            d.RowSpan = Math.Max(1, rowCount)
            d.ColumnSpan = Math.Max(1, columnCount)
            Invalidate()
        End Sub

        Public Sub SetColumnLabel(ByVal row As Integer, ByVal column As Integer, ByVal label As String)
            ColumnHeader.SetText(row, column, label)
        End Sub

        Public Function GetColumnLabel(ByVal row As Integer, ByVal column As Integer) As String
            Return ColumnHeader.GetText(row, column)
        End Function

        Public Sub SetRowLabel(ByVal row As Integer, ByVal column As Integer, ByVal label As String)
            RowHeader.SetText(row, column, label)
        End Sub

        Public Function GetRowLabel(ByVal row As Integer, ByVal column As Integer) As String
            Return RowHeader.GetText(row, column)
        End Function

        ''' <summary>Moves every key at or after index by shift (negative shifts delete the keys they pass).</summary>
        Private Shared Function Shifted(Of T)(ByVal source As Dictionary(Of Integer, T), ByVal index As Integer, ByVal shift As Integer) As Dictionary(Of Integer, T)
            Dim result As New Dictionary(Of Integer, T)
            For Each kv As KeyValuePair(Of Integer, T) In source
                If kv.Key < index Then
                    result(kv.Key) = kv.Value
                ElseIf shift < 0 AndAlso kv.Key < index - shift Then
                    ' removed
                Else
                    result(kv.Key + shift) = kv.Value
                End If
            Next
            Return result
        End Function

        Private Sub ShiftCells(ByVal byRow As Boolean, ByVal index As Integer, ByVal shift As Integer)
            Dim result As New Dictionary(Of Long, CellData)
            For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                Dim r As Integer = RowOf(kv.Key), c As Integer = ColOf(kv.Key)
                Dim i As Integer = If(byRow, r, c)
                If i >= index Then
                    If shift < 0 AndAlso i < index - shift Then Continue For
                    i += shift
                End If
                result(If(byRow, KeyOf(i, c), KeyOf(r, i))) = kv.Value
            Next
            _cellMap = result
            Touch()
        End Sub

        Public Sub AddRows(ByVal row As Integer, ByVal count As Integer)
            If count <= 0 Then Return
            ShiftCells(True, row, count)
            _rowMap = Shifted(_rowMap, row, count)
            RowHeader.ShiftLines(row, count)
            _rowCount += count
            Invalidate()
        End Sub

        Public Sub RemoveRows(ByVal row As Integer, ByVal count As Integer)
            If count <= 0 Then Return
            ShiftCells(True, row, -count)
            _rowMap = Shifted(_rowMap, row, -count)
            RowHeader.ShiftLines(row, -count)
            _rowCount = Math.Max(0, _rowCount - count)
            Invalidate()
        End Sub

        Public Sub AddColumns(ByVal column As Integer, ByVal count As Integer)
            If count <= 0 Then Return
            ShiftCells(False, column, count)
            _columnMap = Shifted(_columnMap, column, count)
            ColumnHeader.ShiftLines(column, count)
            _columnCount += count
            Invalidate()
        End Sub

        Public Sub RemoveColumns(ByVal column As Integer, ByVal count As Integer)
            If count <= 0 Then Return
            ShiftCells(False, column, -count)
            _columnMap = Shifted(_columnMap, column, -count)
            ColumnHeader.ShiftLines(column, -count)
            _columnCount = Math.Max(0, _columnCount - count)
            Invalidate()
        End Sub

        ''' <summary>Sorts rows row .. row + count - 1 by the keys in order; empty cells sort last.</summary>
        Public Function SortRows(ByVal row As Integer, ByVal count As Integer, ByVal sortInfo As SortInfo()) As Boolean
            If sortInfo Is Nothing OrElse count <= 1 Then Return False
            Dim keys As SortInfo() = sortInfo.Where(Function(s) s IsNot Nothing AndAlso s.Index >= 0).ToArray()
            If keys.Length = 0 Then Return False
            Dim order As List(Of Integer) = Enumerable.Range(row, count).ToList()
            order.Sort(Function(a, b)
                           For Each k As SortInfo In keys
                               Dim va As Object = GetValue(a, k.Index), vb As Object = GetValue(b, k.Index)
                               Dim ea As Boolean = IsEmptyValue(va), eb As Boolean = IsEmptyValue(vb)
                               If ea <> eb Then Return If(ea, 1, -1)
                               Dim cmp As Integer = CompareValues(va, vb)
                               If cmp <> 0 Then Return If(k.Ascending, cmp, -cmp)
                           Next
                           Return a.CompareTo(b)
                       End Function)
            Dim moved As New Dictionary(Of Long, CellData)
            Dim movedRows As New Dictionary(Of Integer, LineData)
            For i As Integer = 0 To count - 1
                Dim src As Integer = order(i)
                For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                    If RowOf(kv.Key) = src Then moved(KeyOf(row + i, ColOf(kv.Key))) = kv.Value
                Next
            Next
            Dim result As New Dictionary(Of Long, CellData)
            For Each kv As KeyValuePair(Of Long, CellData) In _cellMap
                Dim r As Integer = RowOf(kv.Key)
                If r < row OrElse r >= row + count Then result(kv.Key) = kv.Value
            Next
            For Each kv As KeyValuePair(Of Long, CellData) In moved
                result(kv.Key) = kv.Value
            Next
            _cellMap = result
            Touch()
            RaiseCellChanged(row, 0, count, _columnCount)
            Return True
        End Function

        Public Function SortRows(ByVal column As Integer, ByVal ascending As Boolean, ByVal showIndicator As Boolean) As Boolean
            Return SortRows(0, NonEmptyRowCount, New SortInfo() {New SortInfo(column, ascending)})
        End Function

        Private Shared Function IsEmptyValue(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v).Length = 0)
        End Function

        Friend Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim aEmpty As Boolean = a Is Nothing OrElse (TypeOf a Is String AndAlso CStr(a).Length = 0)
            Dim bEmpty As Boolean = b Is Nothing OrElse (TypeOf b Is String AndAlso CStr(b).Length = 0)
            If aEmpty AndAlso bEmpty Then Return 0
            If aEmpty Then Return 1
            If bEmpty Then Return -1
            Dim aNum As Boolean = IsNumeric(a) AndAlso Not TypeOf a Is String
            Dim bNum As Boolean = IsNumeric(b) AndAlso Not TypeOf b Is String
            If aNum AndAlso bNum Then Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
            If aNum Then Return -1
            If bNum Then Return 1
            Return String.Compare(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture), StringComparison.CurrentCultureIgnoreCase)
        End Function
#End Region

#Region "Active cell and selection"
        Public Property ActiveRowIndex As Integer
            Get
                Return _activeRow
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(value, _activeColumn)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return _activeColumn
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(_activeRow, value)
            End Set
        End Property

        Public ReadOnly Property ActiveCell As Cell
            Get
                Return Cells(_activeRow, _activeColumn)
            End Get
        End Property

        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer)
            SetActiveCell(row, column, True)
        End Sub

        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer, ByVal clearSelection As Boolean)
            row = Math.Max(0, row)
            column = Math.Max(0, column)
            Dim moved As Boolean = row <> _activeRow OrElse column <> _activeColumn
            _activeRow = row
            _activeColumn = column
            If clearSelection Then SelectionModel.ClearSelection()
            If moved AndAlso Owner IsNot Nothing AndAlso Owner.ActiveSheet Is Me Then Owner.OnActiveCellMoved()
            Invalidate()
        End Sub

        Public ReadOnly Property SelectionCount As Integer
            Get
                Return SelectionModel.Count
            End Get
        End Property

        ''' <summary>The index-th selected range, or Nothing when there is none.</summary>
        Public Function GetSelection(ByVal index As Integer) As CellRange
            If index < 0 OrElse index >= SelectionModel.Count Then Return Nothing
            Return SelectionModel(index)
        End Function

        Public Function GetSelections() As CellRange()
            Return SelectionModel.ToArray()
        End Function

        Public Sub AddSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            SelectionModel.AddSelection(row, column, rowCount, columnCount)
            Invalidate()
        End Sub

        Public Sub ClearSelection()
            SelectionModel.ClearSelection()
            Invalidate()
        End Sub

        Public Function IsSelected(ByVal row As Integer, ByVal column As Integer) As Boolean
            Return SelectionModel.IsSelected(row, column)
        End Function

        ''' <summary>The first selection, else the active cell, with -1 widened to the sheet.</summary>
        Friend Function SelectedOrActiveRange() As CellRange
            Dim r As CellRange = GetSelection(0)
            If r Is Nothing Then Return New CellRange(_activeRow, _activeColumn, 1, 1)
            Dim row As Integer = r.Row, col As Integer = r.Column, rc As Integer = r.RowCount, cc As Integer = r.ColumnCount
            If row = -1 Then row = 0 : rc = NonEmptyRowCount
            If col = -1 Then col = 0 : cc = NonEmptyColumnCount
            Return New CellRange(row, col, rc, cc)
        End Function
#End Region

#Region "Clipboard text"
        ''' <summary>Tab-separated text of a block of cells, one line a row.</summary>
        Public Function GetClip(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer) As String
            If row = -1 Then row = 0 : rowCount = NonEmptyRowCount
            If column = -1 Then column = 0 : columnCount = NonEmptyColumnCount
            Dim sb As New Text.StringBuilder()
            For r As Integer = row To row + rowCount - 1
                For c As Integer = column To column + columnCount - 1
                    If c > column Then sb.Append(ControlChars.Tab)
                    sb.Append(GetText(r, c))
                Next
                sb.Append(ControlChars.CrLf)
            Next
            Return sb.ToString()
        End Function

        Friend Shared Function SplitClip(ByVal text As String) As String()()
            If text Is Nothing Then Return New String()() {}
            Dim lines As String() = text.Replace(ControlChars.CrLf, ControlChars.Lf).Split(ControlChars.Lf)
            Dim n As Integer = lines.Length
            If n > 0 AndAlso lines(n - 1).Length = 0 Then n -= 1
            Dim result(n - 1)() As String
            For i As Integer = 0 To n - 1
                result(i) = lines(i).Split(ControlChars.Tab)
            Next
            Return result
        End Function

        ''' <summary>Writes tab-separated text into the block starting at row, column, parsing each piece as typed text.</summary>
        Public Sub SetClip(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal text As String)
            Dim block As String()() = SplitClip(text)
            If row = -1 Then row = 0
            If column = -1 Then column = 0
            For r As Integer = 0 To Math.Min(rowCount, block.Length) - 1
                For c As Integer = 0 To Math.Min(columnCount, block(r).Length) - 1
                    Dim ct As CellType.BaseCellType = If(GetCellType(row + r, column + c), PlainType)
                    Dim v As Object = ct.ParseText(block(r)(c))
                    If v Is Nothing Then
                        Dim d As CellData = PeekCell(row + r, column + c)
                        If d IsNot Nothing Then d.Value = Nothing : DropIfEmpty(row + r, column + c)
                    Else
                        Dim d As CellData = EnsureCell(row + r, column + c)
                        d.Value = v
                    End If
                Next
            Next
            If row + rowCount > _rowCount Then _rowCount = row + rowCount
            If column + columnCount > _columnCount Then _columnCount = column + columnCount
            RaiseCellChanged(row, column, rowCount, columnCount)
        End Sub

        Public Sub ClipboardCopy()
            ClipboardCopy(SelectedOrActiveRange())
        End Sub

        Public Sub ClipboardCopy(ByVal range As CellRange)
            Dim text As String = GetClip(range.Row, range.Column, range.RowCount, range.ColumnCount)
            Try
                Clipboard.SetText(If(text.Length = 0, " ", text))
            Catch ex As Exception
            End Try
        End Sub

        Public Sub ClipboardPaste()
            Dim text As String = Nothing
            Try
                If Clipboard.ContainsText() Then text = Clipboard.GetText()
            Catch ex As Exception
            End Try
            If text Is Nothing Then Return
            PasteText(text)
        End Sub

        Public Sub ClipboardPaste(ByVal options As ClipboardPasteOptions)
            ClipboardPaste()
        End Sub

        ''' <summary>Pastes a data object at the active cell: captured cells if it holds them, else its text.</summary>
        Public Sub ClipboardPaste(ByVal options As ClipboardPasteOptions, ByVal data As IDataObject)
            If data Is Nothing Then Return
            Dim info As CellInfoRange = TryCast(data.GetData(GetType(CellInfoRange)), CellInfoRange)
            If info IsNot Nothing Then
                info.PasteTo(Me, _activeRow, _activeColumn)
                Dim colInfo As ColumnClipInfoRange = TryCast(data.GetData(GetType(ColumnClipInfoRange)), ColumnClipInfoRange)
                If colInfo IsNot Nothing Then
                    For i As Integer = 0 To colInfo.Widths.Length - 1
                        SetColumnWidth(_activeColumn + i, colInfo.Widths(i))
                        Columns(_activeColumn + i).Label = colInfo.Labels(i)
                    Next
                End If
                Dim rowInfo As RowClipInfoRange = TryCast(data.GetData(GetType(RowClipInfoRange)), RowClipInfoRange)
                If rowInfo IsNot Nothing Then
                    For i As Integer = 0 To rowInfo.Heights.Length - 1
                        SetRowHeight(_activeRow + i, rowInfo.Heights(i))
                        Rows(_activeRow + i).Label = rowInfo.Labels(i)
                    Next
                End If
                RaiseCellChanged(_activeRow, _activeColumn, info.RowCount, info.ColumnCount)
            ElseIf data.GetDataPresent(DataFormats.Text) Then
                PasteText(CStr(data.GetData(DataFormats.Text)))
            End If
        End Sub

        Private Sub PasteText(ByVal text As String)
            Dim block As String()() = SplitClip(text)
            Dim cols As Integer = 0
            For Each line As String() In block
                cols = Math.Max(cols, line.Length)
            Next
            SetClip(_activeRow, _activeColumn, block.Length, cols, text)
        End Sub
#End Region

    End Class

    ''' <summary>Which cells count as non-empty.</summary>
    <Flags>
    Public Enum NonEmptyItemFlag
        Data = 1
        Style = 2
        Tag = 4
    End Enum

    ''' <summary>The corner where the headers meet: its own row and column sizes.</summary>
    Public Class SheetCornerInfo
        Private ReadOnly _rowBand As New Dictionary(Of Integer, LineData)
        Private ReadOnly _columnBand As New Dictionary(Of Integer, LineData)

        Friend Sub New(ByVal sheet As SheetView)
            Rows = New Rows(sheet, _rowBand)
            Columns = New Columns(sheet, _columnBand)
        End Sub

        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property DefaultStyle As New StyleInfo()
    End Class

    ''' <summary>The filter bar of a sheet; only its default style is set by the program.</summary>
    Public Class SheetFilterBar
        Public ReadOnly Property DefaultStyle As New StyleInfo()
        Public Property Visible As Boolean
    End Class

    ''' <summary>
    ''' The column header (or footer) or the row header of a sheet: its own rows and columns of label cells.
    ''' For the column header a cell is (header row, sheet column); for the row header (sheet row, header column).
    ''' </summary>
    Public Class SheetHeader
        Private ReadOnly _sheet As SheetView
        Friend ReadOnly IsColumnHeader As Boolean
        Private _labels As New Dictionary(Of Long, String)
        Private _cellData As New Dictionary(Of Long, CellData)
        Private _count As Integer = 1
        Friend ReadOnly Lines As New Dictionary(Of Integer, LineData)

        Friend Sub New(ByVal sheet As SheetView, ByVal isColumnHeader As Boolean)
            _sheet = sheet
            Me.IsColumnHeader = isColumnHeader
            Cells = New HeaderCells(Me)
            If isColumnHeader Then
                Rows = New Rows(sheet, Lines, Me)
                Columns = New Columns(sheet)
            Else
                Rows = New Rows(sheet)
                Columns = New Columns(sheet, Lines, Me)
            End If
        End Sub

        Public Property Visible As Boolean = True
        Public Property AutoText As HeaderAutoText = HeaderAutoText.Letters
        Public ReadOnly Property DefaultStyle As New StyleInfo()
        Public ReadOnly Property Cells As HeaderCells
        ''' <summary>Header rows (column header) or the sheet's rows (row header).</summary>
        Public ReadOnly Property Rows As Rows
        ''' <summary>The sheet's columns (column header) or header columns (row header).</summary>
        Public ReadOnly Property Columns As Columns

        Friend ReadOnly Property Sheet As SheetView
            Get
                Return _sheet
            End Get
        End Property

        ''' <summary>Header rows (column header) or header columns (row header).</summary>
        Public Property RowCount As Integer
            Get
                Return If(IsColumnHeader, _count, _sheet.RowCount)
            End Get
            Set(ByVal value As Integer)
                If IsColumnHeader Then _count = Math.Max(0, value)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return If(IsColumnHeader, _sheet.ColumnCount, _count)
            End Get
            Set(ByVal value As Integer)
                If Not IsColumnHeader Then _count = Math.Max(0, value)
            End Set
        End Property

        Friend ReadOnly Property BandCount As Integer
            Get
                Return _count
            End Get
        End Property

        Private Shared Function KeyOf(ByVal row As Integer, ByVal column As Integer) As Long
            Return (CLng(row) << 32) Or (CLng(column) And &HFFFFFFFFL)
        End Function

        ''' <summary>What a header cell holds: its label value, renderer, note, tag and format.</summary>
        Friend Function PeekCell(ByVal row As Integer, ByVal column As Integer) As CellData
            Dim d As CellData = Nothing
            _cellData.TryGetValue(KeyOf(row, column), d)
            Return d
        End Function

        Friend Function EnsureCell(ByVal row As Integer, ByVal column As Integer) As CellData
            Dim k As Long = KeyOf(row, column)
            Dim d As CellData = Nothing
            If Not _cellData.TryGetValue(k, d) Then
                d = New CellData()
                _cellData(k) = d
            End If
            _sheet.Invalidate()
            Return d
        End Function

        Friend Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim d As CellData = PeekCell(row, column)
            Return If(d Is Nothing, Nothing, d.Value)
        End Function

        Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            EnsureCell(row, column).Value = value
        End Sub

        ''' <summary>The label shown: the text set for the cell, else the automatic letters or numbers.</summary>
        Friend Function GetText(ByVal row As Integer, ByVal column As Integer) As String
            Dim v As Object = GetValue(row, column)
            If v IsNot Nothing Then Return Convert.ToString(v, CultureInfo.CurrentCulture)
            Dim lastBand As Boolean = If(IsColumnHeader, row = _count - 1, column = _count - 1)
            If Not lastBand Then Return ""
            Dim index As Integer = If(IsColumnHeader, column, row)
            Select Case AutoText
                Case HeaderAutoText.Blank
                    Return ""
                Case HeaderAutoText.Numbers
                    Return CStr(index + 1)
                Case Else
                    If IsColumnHeader AndAlso _sheet.ReferenceStyle = ReferenceStyle.A1 Then Return ColumnLetters(index)
                    Return CStr(index + 1)
            End Select
        End Function

        Friend Sub SetText(ByVal row As Integer, ByVal column As Integer, ByVal text As String)
            SetValue(row, column, If(String.IsNullOrEmpty(text), Nothing, CObj(text)))
        End Sub

        Friend Shared Function ColumnLetters(ByVal index As Integer) As String
            Dim s As String = ""
            index += 1
            Do While index > 0
                Dim m As Integer = (index - 1) Mod 26
                s = ChrW(65 + m) & s
                index = (index - m) \ 26
            Loop
            Return s
        End Function

        ''' <summary>Label of a sheet line: the last header band's text.</summary>
        Friend Function GetLabel(ByVal index As Integer) As String
            If IsColumnHeader Then Return GetText(_count - 1, index)
            Return GetText(index, _count - 1)
        End Function

        Friend Sub SetLabel(ByVal index As Integer, ByVal text As String)
            If IsColumnHeader Then
                SetText(_count - 1, index, text)
            Else
                SetText(index, _count - 1, text)
            End If
        End Sub

        Friend Sub ShiftLines(ByVal index As Integer, ByVal shift As Integer)
            Dim result As New Dictionary(Of Long, CellData)
            For Each kv As KeyValuePair(Of Long, CellData) In _cellData
                Dim r As Integer = CInt(kv.Key >> 32), c As Integer = CInt(kv.Key And &HFFFFFFFFL)
                Dim i As Integer = If(IsColumnHeader, c, r)
                If i >= index Then
                    If shift < 0 AndAlso i < index - shift Then Continue For
                    i += shift
                End If
                result(If(IsColumnHeader, KeyOf(r, i), KeyOf(i, c))) = kv.Value
            Next
            _cellData = result
        End Sub

        Friend Sub Clear()
            _cellData.Clear()
        End Sub
    End Class

    ''' <summary>The label cells of a header.</summary>
    Public Class HeaderCells
        Private ReadOnly _header As SheetHeader

        Friend Sub New(ByVal header As SheetHeader)
            _header = header
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As HeaderCell
            Get
                Return New HeaderCell(_header, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As HeaderCell
            Get
                Return New HeaderCell(_header, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As HeaderCell
            Return Item(row, column)
        End Function
    End Class

    Public Class HeaderCell
        Private ReadOnly _header As SheetHeader
        Private ReadOnly _row As Integer, _column As Integer, _row2 As Integer, _column2 As Integer

        Friend Sub New(ByVal header As SheetHeader, ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            _header = header
            _row = row
            _column = column
            _row2 = row2
            _column2 = column2
        End Sub

        Public Property Value As Object
            Get
                Return _header.GetValue(_row, _column)
            End Get
            Set(ByVal v As Object)
                For r As Integer = _row To _row2
                    For c As Integer = _column To _column2
                        _header.SetValue(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Property Text As String
            Get
                Return _header.GetText(_row, _column)
            End Get
            Set(ByVal v As String)
                Value = If(String.IsNullOrEmpty(v), Nothing, v)
            End Set
        End Property

        Private Sub ForEachCell(ByVal act As Action(Of CellData))
            For r As Integer = _row To _row2
                For c As Integer = _column To _column2
                    act(_header.EnsureCell(r, c))
                Next
            Next
        End Sub

        Public Property Note As String
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Nothing, d.Note)
            End Get
            Set(ByVal v As String)
                ForEachCell(Sub(d) d.Note = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Nothing, d.Tag)
            End Get
            Set(ByVal v As Object)
                ForEachCell(Sub(d) d.Tag = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Color.Empty, d.BackColor)
            End Get
            Set(ByVal v As Color)
                ForEachCell(Sub(d) d.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Color.Empty, d.ForeColor)
            End Get
            Set(ByVal v As Color)
                ForEachCell(Sub(d) d.ForeColor = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Nothing, d.Font)
            End Get
            Set(ByVal v As Font)
                ForEachCell(Sub(d) d.Font = v)
            End Set
        End Property

        Public Property Renderer As Object
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Nothing, d.Renderer)
            End Get
            Set(ByVal v As Object)
                ForEachCell(Sub(d) d.Renderer = v)
            End Set
        End Property

        Public Property CellType As CellType.BaseCellType
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, Nothing, d.CellType)
            End Get
            Set(ByVal v As CellType.BaseCellType)
                ForEachCell(Sub(d) d.CellType = v)
            End Set
        End Property

        Public Property ColumnSpan As Integer
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, 1, d.ColumnSpan)
            End Get
            Set(ByVal v As Integer)
                ForEachCell(Sub(d) d.ColumnSpan = v)
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing, 1, d.RowSpan)
            End Get
            Set(ByVal v As Integer)
                ForEachCell(Sub(d) d.RowSpan = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing OrElse Not d.HAlign.HasValue, CellHorizontalAlignment.General, d.HAlign.Value)
            End Get
            Set(ByVal v As CellHorizontalAlignment)
                ForEachCell(Sub(d) d.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Dim d As CellData = _header.PeekCell(_row, _column)
                Return If(d Is Nothing OrElse Not d.VAlign.HasValue, CellVerticalAlignment.General, d.VAlign.Value)
            End Get
            Set(ByVal v As CellVerticalAlignment)
                ForEachCell(Sub(d) d.VAlign = v)
            End Set
        End Property
    End Class

End Namespace
