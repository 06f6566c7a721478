' Stand-in for FarPoint Spread's FarPoint.Win.Spread namespace, part 3 of 3 (the commercial grid control is
' not served by any registry): FpSpread, the Windows Forms control that holds sheets, paints the active one as
' a plain grid with headers, lets the user select, edit, resize and scroll, raises the events the program
' handles, runs key actions and undo through its UndoManager, and prints through a PrintDocument.
' Written from this program's callers.


Namespace FarPoint.Win.Spread

    ''' <summary>The sheets of a grid.</summary>
    Public Class SheetViewCollection
        Inherits CollectionBase

        Private ReadOnly _owner As FpSpread

        Friend Sub New(ByVal owner As FpSpread)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SheetView
            Get
                Return CType(List(index), SheetView)
            End Get
        End Property

        Public Function Add(ByVal sheet As SheetView) As Integer
            If List.Contains(sheet) Then Return List.IndexOf(sheet)
            sheet.Owner = _owner
            Dim i As Integer = List.Add(sheet)
            _owner.Invalidate()
            Return i
        End Function

        Public Sub AddRange(ByVal sheets As SheetView())
            For Each s As SheetView In sheets
                Add(s)
            Next
        End Sub

        Public Sub Remove(ByVal sheet As SheetView)
            List.Remove(sheet)
            _owner.Invalidate()
        End Sub

        Public Function IndexOf(ByVal sheet As SheetView) As Integer
            Return List.IndexOf(sheet)
        End Function

        Public Function Contains(ByVal sheet As SheetView) As Boolean
            Return List.Contains(sheet)
        End Function
    End Class

    ''' <summary>The spreadsheet control: a grid that shows its active sheet.</summary>
    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderRowHeight As Integer = 20

        Private _activeSheetIndex As Integer
        Private _topRow As Integer
        Private _leftColumn As Integer
        Private ReadOnly _editor As New CellType.GeneralEditor()
        Private _editing As Boolean
        Private _editRow As Integer, _editColumn As Integer
        Private ReadOnly _vScroll As New VScrollBar()
        Private ReadOnly _hScroll As New HScrollBar()
        Private ReadOnly _tip As New ToolTip()
        Private ReadOnly _inputMaps As New Dictionary(Of InputMapMode, InputMap)
        Private _actionMap As New ActionMap()
        Private ReadOnly _cursors As New Dictionary(Of CursorType, Cursor)
        Private _resizeColumn As Integer = -1
        Private _resizeStartX As Integer
        Private _resizeStartWidth As Integer
        Private _dragAnchorRow As Integer = -1, _dragAnchorColumn As Integer = -1
        Private _preferredWidth As Integer = -1

        Public Event EnterCell As EnterCellEventHandler
        Public Event Change As SheetViewEventHandler
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler
        Public Event EditChange As EditorNotifyEventHandler
        Public Event LeftChange As LeftChangeEventHandler
        Public Event ColumnWidthChanging As ColumnWidthChangingEventHandler
        Public Event ColumnWidthChanged As ColumnWidthChangedEventHandler
        Public Event ColumnViewportWidthChanged As ColumnViewportWidthChangedEventHandler
        Public Event ScrollTipFetch As ScrollTipFetchEventHandler
        Public Event DragDropBlock As DragDropBlockEventHandler
        Public Event UserZooming As ZoomEventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.Selectable Or ControlStyles.ResizeRedraw, True)
            Sheets = New SheetViewCollection(Me)
            UndoManager = New UndoManager(Me)
            BackColor = SystemColors.Window
            _editor.Visible = False
            _editor.BorderStyle = BorderStyle.None
            AddHandler _editor.KeyDown, AddressOf OnEditorKeyDown
            AddHandler _editor.TextChanged, AddressOf OnEditorTextChanged
            AddHandler _editor.Leave, Sub(sender, e) StopCellEditing()
            _vScroll.Dock = DockStyle.Right
            _hScroll.Dock = DockStyle.Bottom
            AddHandler _vScroll.Scroll, AddressOf OnVScroll
            AddHandler _hScroll.Scroll, AddressOf OnHScroll
            Controls.Add(_editor)
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            _inputMaps(InputMapMode.WhenFocused) = New InputMap()
            _inputMaps(InputMapMode.WhenAncestorOfFocused) = New InputMap()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Settings the program sets and reads back"
        Public ReadOnly Property Sheets As SheetViewCollection
        Public Property UndoManager As UndoManager
        Public Property AllowUndo As Boolean = True
        Public Property AllowUserZoom As Boolean = True
        Public Property AllowUserFormulas As Boolean
        Public Property AllowEditOverflow As Boolean
        Public Property AllowCellOverflow As Boolean
        Public Property AllowDragDrop As Boolean
        Public Property AllowDragFill As Boolean
        Public Property AutoAdvance As Boolean
        Public Property AutoClipboard As Boolean = True
        Public Property AutoSizeMode As AutoSizeMode
        Public Property BorderCollapse As BorderCollapse
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property CellNoteIndicatorVisible As Boolean = True
        Public Property ClipboardOptions As ClipboardOptions
        Public Property ClipboardPasteToFill As Boolean
        Public Property ColumnSplitBoxPolicy As SplitBoxPolicy
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property DragFillDataOnly As Boolean
        Public Property EnableCrossSheetReference As Boolean
        Public Property EnableDragFillMenu As Boolean
        Public Property EditModeReplace As Boolean
        Public Property RangeDragFillMode As DragFillMode
        Public Property RetainSelectionBlock As Boolean = True
        Public Property ScrollBarMaxAlign As Boolean
        Public Property ScrollBarShowMax As Boolean
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property ScrollTipPolicy As ScrollTipPolicy
        Public Property SelectionBlockOptions As SelectionBlockOptions = SelectionBlockOptions.Cells Or SelectionBlockOptions.Rows Or SelectionBlockOptions.Columns Or SelectionBlockOptions.Sheet
        Public Property SuspendAnimations As Boolean
        Public Property FocusRenderer As FocusIndicatorRenderer
        Public Property InterfaceRenderer As Object
        Public Property DefaultSkin As SpreadSkin
        Public ReadOnly Property HorizontalScrollBar As New FpScrollBar()
        Public ReadOnly Property VerticalScrollBar As New FpScrollBar()

        Private _skin As SpreadSkin

        Public Property Skin As SpreadSkin
            Get
                Return _skin
            End Get
            Set(ByVal value As SpreadSkin)
                _skin = value
                Invalidate()
            End Set
        End Property

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _hPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                _hPolicy = value
                LayoutScrollBars()
            End Set
        End Property
        Private _hPolicy As ScrollBarPolicy

        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _vPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                _vPolicy = value
                LayoutScrollBars()
            End Set
        End Property
        Private _vPolicy As ScrollBarPolicy

        Public Property ZoomFactor As Single
            Get
                Return If(ActiveSheet Is Nothing, 1.0F, ActiveSheet.ZoomFactor)
            End Get
            Set(ByVal value As Single)
                If ActiveSheet IsNot Nothing Then ActiveSheet.ZoomFactor = value
            End Set
        End Property

        ''' <summary>The sheet the grid shows; setting a sheet not yet held adds it.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ActiveSheet As SheetView
            Get
                If Sheets.Count = 0 Then Return Nothing
                Return Sheets(Math.Min(_activeSheetIndex, Sheets.Count - 1))
            End Get
            Set(ByVal value As SheetView)
                If value Is Nothing Then Return
                Dim i As Integer = Sheets.IndexOf(value)
                If i < 0 Then i = Sheets.Add(value)
                ActiveSheetIndex = i
            End Set
        End Property

        Public Property ActiveSheetIndex As Integer
            Get
                Return _activeSheetIndex
            End Get
            Set(ByVal value As Integer)
                StopCellEditing()
                _activeSheetIndex = Math.Max(0, value)
                _topRow = 0
                _leftColumn = 0
                LayoutScrollBars()
                Invalidate()
            End Set
        End Property

        ''' <summary>The text box cells are edited with.</summary>
        <Browsable(False)>
        Public ReadOnly Property EditingControl As Control
            Get
                Return _editor
            End Get
        End Property

        ''' <summary>True while a cell is being edited; setting False ends the edit and keeps the text.</summary>
        <Browsable(False)>
        Public Property EditMode As Boolean
            Get
                Return _editing
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    StartCellEditing(Nothing, False)
                Else
                    StopCellEditing()
                End If
            End Set
        End Property

        Public Function GetInputMap(ByVal mode As InputMapMode) As InputMap
            Return _inputMaps(mode)
        End Function

        Public Function GetActionMap() As ActionMap
            Return _actionMap
        End Function

        Public Sub SetCursor(ByVal type As CursorType, ByVal cursor As Cursor)
            If cursor Is Nothing Then
                _cursors.Remove(type)
            Else
                _cursors(type) = cursor
            End If
        End Sub

        Public Function GetCursor(ByVal type As CursorType) As Cursor
            Dim c As Cursor = Nothing
            If _cursors.TryGetValue(type, c) Then Return c
            Return If(type = CursorType.ColumnResize, Cursors.VSplit, Cursors.Default)
        End Function
#End Region

#Region "Geometry and viewport"
        Private Function Sheet() As SheetView
            Return ActiveSheet
        End Function

        Private Function Zoomed(ByVal size As Single) As Integer
            Return CInt(Math.Round(size * ZoomFactor))
        End Function

        Private Function ColumnHeaderHeight() As Integer
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse Not s.ColumnHeader.Visible Then Return 0
            Return Zoomed(HeaderRowHeight) * Math.Max(1, s.ColumnHeader.BandCount)
        End Function

        Private Function RowHeaderTotalWidth() As Integer
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse Not s.RowHeader.Visible Then Return 0
            Dim w As Integer = 0
            For i As Integer = 0 To Math.Max(1, s.RowHeader.BandCount) - 1
                w += Zoomed(s.RowHeader.Columns(i).Width)
            Next
            Return w
        End Function

        Private Function ColumnPixelWidth(ByVal column As Integer) As Integer
            Dim s As SheetView = Sheet()
            If Not s.Columns(column).Visible Then Return 0
            Return Zoomed(s.GetColumnWidth(column))
        End Function

        Private Function RowPixelHeight(ByVal row As Integer) As Integer
            Dim s As SheetView = Sheet()
            If Not s.Rows(row).Visible Then Return 0
            Return Zoomed(s.GetRowHeight(row))
        End Function

        Private Function DataArea() As Rectangle
            Dim w As Integer = ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0)
            Dim h As Integer = ClientSize.Height - If(_hScroll.Visible, _hScroll.Height, 0)
            Dim x As Integer = RowHeaderTotalWidth()
            Dim y As Integer = ColumnHeaderHeight()
            Return New Rectangle(x, y, Math.Max(0, w - x), Math.Max(0, h - y))
        End Function

        ''' <summary>Screen rectangle of a cell in the viewport (empty when scrolled out to the left or top).</summary>
        Friend Function CellRectangle(ByVal row As Integer, ByVal column As Integer) As Rectangle
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse row < _topRow OrElse column < _leftColumn Then Return Rectangle.Empty
            Dim area As Rectangle = DataArea()
            Dim x As Integer = area.X
            For c As Integer = _leftColumn To column - 1
                x += ColumnPixelWidth(c)
            Next
            Dim y As Integer = area.Y
            For r As Integer = _topRow To row - 1
                y += RowPixelHeight(r)
            Next
            Return New Rectangle(x, y, ColumnPixelWidth(column), RowPixelHeight(row))
        End Function

        ''' <summary>Which cell a point falls on; -1 for the header row or column.</summary>
        Private Sub HitTestCell(ByVal p As Point, ByRef row As Integer, ByRef column As Integer)
            Dim s As SheetView = Sheet()
            Dim area As Rectangle = DataArea()
            row = -2
            column = -2
            If p.Y < area.Y Then
                row = -1
            Else
                Dim y As Integer = area.Y
                For r As Integer = _topRow To s.RowCount - 1
                    y += RowPixelHeight(r)
                    If p.Y < y Then row = r : Exit For
                    If y > area.Bottom Then Exit For
                Next
            End If
            If p.X < area.X Then
                column = -1
            Else
                Dim x As Integer = area.X
                For c As Integer = _leftColumn To s.ColumnCount - 1
                    x += ColumnPixelWidth(c)
                    If p.X < x Then column = c : Exit For
                    If x > area.Right Then Exit For
                Next
            End If
        End Sub

        Public Function GetViewportLeftColumn(ByVal columnViewportIndex As Integer) As Integer
            Return _leftColumn
        End Function

        Public Function GetViewportTopRow(ByVal rowViewportIndex As Integer) As Integer
            Return _topRow
        End Function

        Public Function GetViewportRightColumn(ByVal columnViewportIndex As Integer) As Integer
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return 0
            Dim area As Rectangle = DataArea()
            Dim x As Integer = area.X
            Dim c As Integer = _leftColumn
            Do While c < s.ColumnCount - 1
                x += ColumnPixelWidth(c)
                If x >= area.Right Then Exit Do
                c += 1
            Loop
            Return c
        End Function

        Public Function GetViewportBottomRow(ByVal rowViewportIndex As Integer) As Integer
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return 0
            Dim area As Rectangle = DataArea()
            Dim y As Integer = area.Y
            Dim r As Integer = _topRow
            Do While r < s.RowCount - 1
                y += RowPixelHeight(r)
                If y >= area.Bottom Then Exit Do
                r += 1
            Loop
            Return r
        End Function

        Public Sub SetViewportLeftColumn(ByVal columnViewportIndex As Integer, ByVal column As Integer)
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            column = Math.Max(0, Math.Min(column, Math.Max(0, s.ColumnCount - 1)))
            If column = _leftColumn Then Return
            Dim old As Integer = _leftColumn
            _leftColumn = column
            SyncScrollBars()
            PositionEditor()
            Invalidate()
            RaiseEvent LeftChange(Me, New LeftChangeEventArgs(columnViewportIndex, old, column))
        End Sub

        Public Sub SetViewportTopRow(ByVal rowViewportIndex As Integer, ByVal row As Integer)
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            row = Math.Max(0, Math.Min(row, Math.Max(0, s.RowCount - 1)))
            If row = _topRow Then Return
            Dim old As Integer = _topRow
            _topRow = row
            SyncScrollBars()
            PositionEditor()
            Invalidate()
        End Sub

        ''' <summary>Column viewports share one left column in this grid; their count is kept for the callers.</summary>
        Public Function GetColumnViewportCount() As Integer
            Return _columnViewports
        End Function
        Private _columnViewports As Integer = 1

        Public Sub AddViewport(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer)
            If columnViewportIndex >= 0 Then _columnViewports += 1
        End Sub

        Public Sub RemoveViewport(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer)
            If columnViewportIndex >= 0 AndAlso _columnViewports > 1 Then _columnViewports -= 1
        End Sub

        Public Function GetActiveRowViewportIndex() As Integer
            Return 0
        End Function

        Public Function GetActiveColumnViewportIndex() As Integer
            Return 0
        End Function

        Public Function GetCellRectangle(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer, ByVal row As Integer, ByVal column As Integer) As Rectangle
            Return CellRectangle(row, column)
        End Function

        ''' <summary>Which part of the grid a point falls on.</summary>
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As HitTestInformation
            Dim row, column As Integer
            If Sheet() Is Nothing Then Return New HitTestInformation(HitTestType.None, Nothing)
            HitTestCell(New Point(x, y), row, column)
            Dim edge As Integer = ResizeEdgeAt(New Point(x, y))
            Dim type As HitTestType = HitTestType.None
            If row = -1 AndAlso column = -1 Then
                type = HitTestType.SheetCorner
            ElseIf row = -1 Then
                type = HitTestType.ColumnHeader
            ElseIf column = -1 Then
                type = HitTestType.RowHeader
            ElseIf row >= 0 AndAlso column >= 0 Then
                type = HitTestType.Viewport
            End If
            Return New HitTestInformation(type, New HeaderHitTestInformation(row, column, edge >= 0, edge))
        End Function

        Public Function GetViewportRectangle(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer) As Rectangle
            Return DataArea()
        End Function

        Public Function GetViewportPreferredWidth(ByVal columnViewportIndex As Integer) As Integer
            Return If(_preferredWidth < 0, DataArea().Width, _preferredWidth)
        End Function

        Public Sub SetViewportPreferredWidth(ByVal columnViewportIndex As Integer, ByVal value As Integer)
            If value = _preferredWidth Then Return
            _preferredWidth = value
            RaiseEvent ColumnViewportWidthChanged(Me, New ColumnViewportWidthChangedEventArgs(columnViewportIndex))
        End Sub

        ''' <summary>Scrolls so the row shows at the given place.</summary>
        Public Sub ShowRow(ByVal rowViewportIndex As Integer, ByVal row As Integer, ByVal position As VerticalPosition)
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse row < 0 Then Return
            Select Case position
                Case VerticalPosition.Top
                    SetViewportTopRow(rowViewportIndex, row)
                Case VerticalPosition.Nearest
                    If row < _topRow Then
                        SetViewportTopRow(rowViewportIndex, row)
                    ElseIf row > GetViewportBottomRow(rowViewportIndex) - 1 Then
                        SetViewportTopRow(rowViewportIndex, Math.Max(0, row - Math.Max(0, GetViewportBottomRow(rowViewportIndex) - _topRow - 1)))
                    End If
                Case Else
                    Dim rows As Integer = Math.Max(1, GetViewportBottomRow(rowViewportIndex) - _topRow)
                    SetViewportTopRow(rowViewportIndex, Math.Max(0, row - If(position = VerticalPosition.Center, rows \ 2, rows - 1)))
            End Select
        End Sub

        Public Sub ShowRow(ByVal rowViewportIndex As Integer, ByVal row As Integer)
            ShowRow(rowViewportIndex, row, VerticalPosition.Nearest)
        End Sub

        ''' <summary>Scrolls so the column shows at the given place.</summary>
        Public Sub ShowColumn(ByVal columnViewportIndex As Integer, ByVal column As Integer, ByVal position As HorizontalPosition)
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse column < 0 Then Return
            Select Case position
                Case HorizontalPosition.Left
                    SetViewportLeftColumn(columnViewportIndex, column)
                Case HorizontalPosition.Nearest
                    If column < _leftColumn Then
                        SetViewportLeftColumn(columnViewportIndex, column)
                    ElseIf column > GetViewportRightColumn(columnViewportIndex) - 1 Then
                        SetViewportLeftColumn(columnViewportIndex, Math.Max(0, column - Math.Max(0, GetViewportRightColumn(columnViewportIndex) - _leftColumn - 1)))
                    End If
                Case Else
                    Dim cols As Integer = Math.Max(1, GetViewportRightColumn(columnViewportIndex) - _leftColumn)
                    SetViewportLeftColumn(columnViewportIndex, Math.Max(0, column - If(position = HorizontalPosition.Center, cols \ 2, cols - 1)))
            End Select
        End Sub

        Public Sub ShowColumn(ByVal columnViewportIndex As Integer, ByVal column As Integer)
            ShowColumn(columnViewportIndex, column, HorizontalPosition.Nearest)
        End Sub

        Public Sub ShowCell(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer, ByVal row As Integer, ByVal column As Integer, ByVal vPos As VerticalPosition, ByVal hPos As HorizontalPosition)
            ShowRow(rowViewportIndex, row, vPos)
            ShowColumn(columnViewportIndex, column, hPos)
        End Sub

        Public Sub ShowActiveCell(ByVal vPos As VerticalPosition, ByVal hPos As HorizontalPosition)
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            ShowCell(0, 0, s.ActiveRowIndex, s.ActiveColumnIndex, vPos, hPos)
        End Sub

        Private Sub LayoutScrollBars()
            _vScroll.Visible = _vPolicy <> ScrollBarPolicy.Never
            _hScroll.Visible = _hPolicy <> ScrollBarPolicy.Never
            SyncScrollBars()
        End Sub

        Private Sub SyncScrollBars()
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            _vScroll.Minimum = 0
            _vScroll.Maximum = Math.Max(0, s.RowCount - 1)
            _vScroll.LargeChange = 1
            _vScroll.Value = Math.Min(_topRow, _vScroll.Maximum)
            _hScroll.Minimum = 0
            _hScroll.Maximum = Math.Max(0, s.ColumnCount - 1)
            _hScroll.LargeChange = 1
            _hScroll.Value = Math.Min(_leftColumn, _hScroll.Maximum)
        End Sub

        Private Sub OnVScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            SetViewportTopRow(0, e.NewValue)
            ShowScrollTip(e.NewValue, -1, e.Type)
        End Sub

        Private Sub OnHScroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            SetViewportLeftColumn(0, e.NewValue)
            ShowScrollTip(-1, e.NewValue, e.Type)
        End Sub

        Private Sub ShowScrollTip(ByVal row As Integer, ByVal column As Integer, ByVal type As ScrollEventType)
            If ScrollTipPolicy = ScrollTipPolicy.Off Then Return
            If type = ScrollEventType.EndScroll Then
                _tip.Hide(Me)
                Return
            End If
            Dim e As New ScrollTipFetchEventArgs(If(row >= 0, row + 1, -1), Math.Max(0, column))
            e.TipText = If(row >= 0, CStr(row + 1), SheetHeader.ColumnLetters(Math.Max(0, column)))
            RaiseEvent ScrollTipFetch(Me, e)
            If e.ShowTip Then _tip.Show(e.TipText, Me, PointToClient(Cursor.Position).X + 12, PointToClient(Cursor.Position).Y, 1500)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            PositionEditor()
            RaiseEvent ColumnViewportWidthChanged(Me, New ColumnViewportWidthChangedEventArgs(0))
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim s As SheetView = Sheet()
            Dim area As Rectangle = DataArea()
            Using back As New SolidBrush(If(s Is Nothing, BackColor, s.GrayAreaBackColor))
                g.FillRectangle(back, ClientRectangle)
            End Using
            If s Is Nothing Then Return
            Dim gridColor As Color = If(_skin IsNot Nothing, _skin.GridLineColor, s.GridLineColor)
            Dim font As Font = s.Font()
            If ZoomFactor <> 1.0F Then font = New Font(font.FontFamily, Math.Max(1.0F, font.Size * ZoomFactor), font.Style)
            Dim gridPen As New Pen(gridColor)
            Try
                ' cells
                Dim y As Integer = area.Y
                Dim r As Integer = _topRow
                Do While r < s.RowCount AndAlso y < area.Bottom
                    Dim h As Integer = RowPixelHeight(r)
                    If h > 0 Then
                        Dim x As Integer = area.X
                        Dim c As Integer = _leftColumn
                        Do While c < s.ColumnCount AndAlso x < area.Right
                            Dim w As Integer = ColumnPixelWidth(c)
                            If w > 0 Then
                                PaintCell(g, s, r, c, New Rectangle(x, y, w, h), font)
                                g.DrawRectangle(gridPen, x - 1, y - 1, w, h)
                            End If
                            x += w
                            c += 1
                        Loop
                    End If
                    y += h
                    r += 1
                Loop
                PaintHeaders(g, s, area, font)
                Dim active As Rectangle = CellRectangle(s.ActiveRowIndex, s.ActiveColumnIndex)
                If Not active.IsEmpty AndAlso Focused OrElse Not active.IsEmpty AndAlso _editing Then
                    If FocusRenderer IsNot Nothing Then
                        FocusRenderer.Paint(g, active)
                    Else
                        Using p As New Pen(SystemColors.WindowText, 2)
                            g.DrawRectangle(p, active.X, active.Y, active.Width - 1, active.Height - 1)
                        End Using
                    End If
                End If
            Finally
                gridPen.Dispose()
            End Try
            If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub

        Private Sub PaintCell(ByVal g As Graphics, ByVal s As SheetView, ByVal r As Integer, ByVal c As Integer, ByVal rect As Rectangle, ByVal font As Font)
            Dim d As CellData = s.PeekCell(r, c)
            Dim col As Column = s.Columns(c)
            Dim row As Row = s.Rows(r)
            Dim a As New Appearance()
            a.Font = If(d IsNot Nothing AndAlso d.Font IsNot Nothing, d.Font, font)
            a.BackColor = FirstColor(If(d Is Nothing, Color.Empty, d.BackColor), col.BackColor, row.BackColor, s.DefaultStyle.BackColor, If(_skin IsNot Nothing, _skin.BackColor, Color.Empty), SystemColors.Window)
            a.ForeColor = FirstColor(If(d Is Nothing, Color.Empty, d.ForeColor), col.ForeColor, row.ForeColor, s.DefaultStyle.ForeColor, SystemColors.WindowText)
            a.HorizontalAlignment = If(d IsNot Nothing AndAlso d.HAlign.HasValue, d.HAlign.Value, If(col.HorizontalAlignment <> CellHorizontalAlignment.General, col.HorizontalAlignment, If(row.HorizontalAlignment <> CellHorizontalAlignment.General, row.HorizontalAlignment, s.DefaultStyle.HorizontalAlignment)))
            a.VerticalAlignment = If(d IsNot Nothing AndAlso d.VAlign.HasValue, d.VAlign.Value, If(col.VerticalAlignment <> CellVerticalAlignment.General, col.VerticalAlignment, s.DefaultStyle.VerticalAlignment))
            a.SelectionBackColor = If(_skin IsNot Nothing, _skin.SelectionBackColor, s.SelectionBackColor)
            Dim selected As Boolean = s.IsSelected(r, c) AndAlso Not (r = s.ActiveRowIndex AndAlso c = s.ActiveColumnIndex)
            Dim value As Object = If(d Is Nothing, Nothing, d.Value)
            Dim ct As CellType.BaseCellType = s.GetCellType(r, c)
            If ct Is Nothing Then ct = New CellType.GeneralCellType()
            ct.PaintCell(g, rect, a, value, selected, False, ZoomFactor)
            If CellNoteIndicatorVisible AndAlso d IsNot Nothing AndAlso Not String.IsNullOrEmpty(d.Note) Then
                Using b As New SolidBrush(Color.Red)
                    g.FillPolygon(b, New Point() {New Point(rect.Right - 5, rect.Y), New Point(rect.Right, rect.Y), New Point(rect.Right, rect.Y + 5)})
                End Using
            End If
        End Sub

        Private Shared Function FirstColor(ByVal ParamArray colors As Color()) As Color
            For Each c As Color In colors
                If Not c.IsEmpty Then Return c
            Next
            Return Color.Empty
        End Function

        Private Sub PaintHeaders(ByVal g As Graphics, ByVal s As SheetView, ByVal area As Rectangle, ByVal font As Font)
            Dim defaultRenderer As New CellType.ColumnHeaderRenderer()
            If _skin IsNot Nothing Then
                defaultRenderer.NormalBackgroundColor = _skin.HeaderBackColor
                defaultRenderer.NormalForeColor = _skin.HeaderForeColor
            End If
            Dim a As New Appearance With {.Font = font}
            Dim bandHeight As Integer = Zoomed(HeaderRowHeight)
            If area.Y > 0 Then
                Dim renderer As CellType.ColumnHeaderRenderer = If(TryCast(s.ColumnHeader.DefaultStyle.Renderer, CellType.ColumnHeaderRenderer), defaultRenderer)
                For band As Integer = 0 To s.ColumnHeader.BandCount - 1
                    Dim x As Integer = area.X
                    Dim c As Integer = _leftColumn
                    Do While c < s.ColumnCount AndAlso x < area.Right
                        Dim w As Integer = ColumnPixelWidth(c)
                        Dim own As CellData = s.ColumnHeader.PeekCell(band, c)
                        Dim cellRenderer As CellType.ColumnHeaderRenderer = If(If(own Is Nothing, Nothing, TryCast(own.Renderer, CellType.ColumnHeaderRenderer)), renderer)
                        If w > 0 Then cellRenderer.PaintHeader(g, New Rectangle(x, band * bandHeight, w, bandHeight), a, s.ColumnHeader.GetText(band, c), s.SelectionModel.IsAnyCellInColumnSelected(c))
                        x += w
                        c += 1
                    Loop
                Next
            End If
            If area.X > 0 Then
                Dim renderer As CellType.ColumnHeaderRenderer = If(TryCast(s.RowHeader.DefaultStyle.Renderer, CellType.ColumnHeaderRenderer), defaultRenderer)
                Dim bx As Integer = 0
                For band As Integer = 0 To s.RowHeader.BandCount - 1
                    Dim bw As Integer = Zoomed(s.RowHeader.Columns(band).Width)
                    Dim y As Integer = area.Y
                    Dim r As Integer = _topRow
                    Do While r < s.RowCount AndAlso y < area.Bottom
                        Dim h As Integer = RowPixelHeight(r)
                        Dim own As CellData = s.RowHeader.PeekCell(r, band)
                        Dim cellRenderer As CellType.ColumnHeaderRenderer = If(If(own Is Nothing, Nothing, TryCast(own.Renderer, CellType.ColumnHeaderRenderer)), renderer)
                        If h > 0 Then cellRenderer.PaintHeader(g, New Rectangle(bx, y, bw, h), a, s.RowHeader.GetText(r, band), s.SelectionModel.IsAnyCellInRowSelected(r))
                        y += h
                        r += 1
                    Loop
                    bx += bw
                Next
            End If
            If area.X > 0 AndAlso area.Y > 0 Then defaultRenderer.PaintHeader(g, New Rectangle(0, 0, area.X, area.Y), a, "", False)
        End Sub
#End Region

#Region "Mouse"
        Private Function ResizeEdgeAt(ByVal p As Point) As Integer
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse p.Y >= DataArea().Y Then Return -1
            Dim x As Integer = DataArea().X
            Dim c As Integer = _leftColumn
            Do While c < s.ColumnCount AndAlso x < ClientSize.Width
                x += ColumnPixelWidth(c)
                If Math.Abs(p.X - x) <= 3 AndAlso s.Columns(c).Resizable Then Return c
                c += 1
            Loop
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            Focus()
            If e.Button = MouseButtons.Left Then
                Dim edge As Integer = ResizeEdgeAt(e.Location)
                If edge >= 0 Then
                    _resizeColumn = edge
                    _resizeStartX = e.X
                    _resizeStartWidth = s.GetColumnWidth(edge)
                    Return
                End If
            End If
            Dim row, column As Integer
            HitTestCell(e.Location, row, column)
            If row = -2 OrElse column = -2 Then Return
            StopCellEditing()
            If e.Button <> MouseButtons.Left AndAlso s.IsSelected(row, column) Then Return
            If row = -1 AndAlso column = -1 Then
                If (SelectionBlockOptions And SelectionBlockOptions.Sheet) <> 0 Then
                    s.ClearSelection()
                    s.AddSelection(-1, -1, -1, -1)
                End If
            ElseIf row = -1 Then
                If (SelectionBlockOptions And SelectionBlockOptions.Columns) <> 0 Then
                    MoveActiveCell(_topRow, column, False)
                    If (ModifierKeys And Keys.Control) = 0 Then s.ClearSelection()
                    s.AddSelection(-1, column, -1, 1)
                End If
            ElseIf column = -1 Then
                If (SelectionBlockOptions And SelectionBlockOptions.Rows) <> 0 Then
                    MoveActiveCell(row, _leftColumn, False)
                    If (ModifierKeys And Keys.Control) = 0 Then s.ClearSelection()
                    s.AddSelection(row, -1, 1, -1)
                End If
            ElseIf (ModifierKeys And Keys.Shift) <> 0 Then
                ExtendSelectionTo(row, column)
            Else
                MoveActiveCell(row, column, (ModifierKeys And Keys.Control) = 0)
                _dragAnchorRow = row
                _dragAnchorColumn = column
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            If _resizeColumn >= 0 Then Return
            Cursor = If(ResizeEdgeAt(e.Location) >= 0, GetCursor(CursorType.ColumnResize), GetCursor(CursorType.Normal))
            If e.Button = MouseButtons.Left AndAlso _dragAnchorRow >= 0 Then
                Dim row, column As Integer
                HitTestCell(e.Location, row, column)
                If row >= 0 AndAlso column >= 0 Then
                    Dim r0 As Integer = Math.Min(row, _dragAnchorRow), c0 As Integer = Math.Min(column, _dragAnchorColumn)
                    s.SelectionModel.SetSelection(r0, c0, Math.Abs(row - _dragAnchorRow) + 1, Math.Abs(column - _dragAnchorColumn) + 1)
                    Invalidate()
                End If
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _resizeColumn >= 0 Then
                Dim c As Integer = _resizeColumn
                _resizeColumn = -1
                Dim width As Integer = Math.Max(0, _resizeStartWidth + CInt((e.X - _resizeStartX) / ZoomFactor))
                If Sheet() IsNot Nothing AndAlso width <> _resizeStartWidth Then
                    ' Columns of a selected whole-column block are resized together.
                    Dim blocks As New ArrayList()
                    For Each r As CellRange In Sheet().GetSelections()
                        If r.Row = -1 AndAlso r.Column >= 0 AndAlso r.IntersectColumn(c) Then blocks.Add(New ColumnWidthChangeExtents(r.Column, r.Column + r.ColumnCount - 1))
                    Next
                    If blocks.Count = 0 Then blocks.Add(New ColumnWidthChangeExtents(c, c))
                    Dim changing As New ColumnWidthChangingEventArgs(New SpreadView(Me), blocks, width)
                    RaiseEvent ColumnWidthChanging(Me, changing)
                    If Not changing.Cancel Then
                        For Each ext As ColumnWidthChangeExtents In blocks
                            For i As Integer = ext.FirstColumn To ext.LastColumn
                                Sheet().SetColumnWidth(i, width)
                            Next
                        Next
                        PositionEditor()
                        RaiseEvent ColumnWidthChanged(Me, New ColumnWidthChangedEventArgs(New SpreadView(Me), blocks))
                    End If
                End If
            End If
            _dragAnchorRow = -1
            _dragAnchorColumn = -1
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim row, column As Integer
            HitTestCell(e.Location, row, column)
            If row = -2 OrElse column = -2 Then Return
            If row >= 0 AndAlso column >= 0 Then StartCellEditing(Nothing, False)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If (ModifierKeys And Keys.Control) <> 0 Then
                If Not AllowUserZoom Then Return
                Dim z As New ZoomEventArgs(ZoomFactor, Math.Max(0.1F, Math.Min(4.0F, ZoomFactor + Math.Sign(e.Delta) * 0.1F)))
                RaiseEvent UserZooming(Me, z)
                If Not z.Cancel Then ZoomFactor = z.NewZoomFactor
                Return
            End If
            SetViewportTopRow(0, _topRow - Math.Sign(e.Delta) * 3)
        End Sub
#End Region

#Region "Keyboard and actions"
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Runs the action mapped to the key, if any; True when the key was mapped.</summary>
        Private Function RunMappedAction(ByVal key As Keystroke, ByVal mode As InputMapMode) As Boolean
            Dim actionKey As Object = _inputMaps(mode).Get(key)
            If actionKey Is Nothing Then Return False
            If Object.Equals(actionKey, SpreadActions.None) Then Return True
            Dim action As Action = _actionMap.Get(actionKey)
            If action IsNot Nothing Then
                action.PerformAction(New SpreadView(Me))
                Return True
            End If
            Return RunBuiltIn(actionKey)
        End Function

        Private Function RunBuiltIn(ByVal actionKey As Object) As Boolean
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return False
            Dim lastRow As Integer = Math.Max(0, s.NonEmptyRowCount - 1)
            Dim lastCol As Integer = Math.Max(0, s.NonEmptyColumnCount - 1)
            Select Case CStr(actionKey)
                Case CStr(SpreadActions.ClearCell)
                    s.SetValue(s.ActiveRowIndex, s.ActiveColumnIndex, Nothing)
                    RaiseEvent Change(Me, New SheetViewEventArgs(s.ActiveRowIndex, s.ActiveColumnIndex))
                Case CStr(SpreadActions.MoveToNextRow)
                    MoveActiveCell(s.ActiveRowIndex + 1, s.ActiveColumnIndex, True)
                Case CStr(SpreadActions.MoveToPreviousRow)
                    MoveActiveCell(s.ActiveRowIndex - 1, s.ActiveColumnIndex, True)
                Case CStr(SpreadActions.MoveToNextColumn)
                    MoveActiveCell(s.ActiveRowIndex, s.ActiveColumnIndex + 1, True)
                Case CStr(SpreadActions.MoveToPreviousColumn)
                    MoveActiveCell(s.ActiveRowIndex, s.ActiveColumnIndex - 1, True)
                Case CStr(SpreadActions.MoveToLastCellWithData)
                    MoveActiveCell(lastRow, lastCol, True)
                Case CStr(SpreadActions.MoveToLastColumnWithData)
                    MoveActiveCell(s.ActiveRowIndex, lastCol, True)
                Case CStr(SpreadActions.ExtendToLastCellWithData)
                    ExtendSelectionTo(lastRow, lastCol)
                Case CStr(SpreadActions.ExtendToLastColumnWithData)
                    ExtendSelectionTo(s.ActiveRowIndex, lastCol)
                Case Else
                    Return False
            End Select
            Return True
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim s As SheetView = Sheet()
            If s Is Nothing Then Return
            If RunMappedAction(New Keystroke(e.KeyCode, e.Modifiers), InputMapMode.WhenFocused) Then
                e.Handled = True
                Return
            End If
            Dim extend As Boolean = e.Shift
            Dim r As Integer = s.ActiveRowIndex, c As Integer = s.ActiveColumnIndex
            Select Case e.KeyCode
                Case Keys.Up : r -= 1
                Case Keys.Down, Keys.Enter : r += If(e.KeyCode = Keys.Enter AndAlso e.Shift, -1, 1) : If e.KeyCode = Keys.Enter Then extend = False
                Case Keys.Left : c -= 1
                Case Keys.Right : c += 1
                Case Keys.Tab : c += If(e.Shift, -1, 1) : extend = False
                Case Keys.PageDown : r += Math.Max(1, GetViewportBottomRow(0) - _topRow)
                Case Keys.PageUp : r -= Math.Max(1, GetViewportBottomRow(0) - _topRow)
                Case Keys.Home : c = 0 : If e.Control Then r = 0
                Case Keys.F2
                    StartCellEditing(Nothing, False)
                    e.Handled = True
                    Return
                Case Keys.Delete
                    Dim range As CellRange = s.SelectedOrActiveRange()
                    s.ClearRange(range.Row, range.Column, range.RowCount, range.ColumnCount, True)
                    RaiseEvent Change(Me, New SheetViewEventArgs(range.Row, range.Column, range.RowCount, range.ColumnCount))
                    e.Handled = True
                    Return
                Case Keys.C
                    If e.Control AndAlso AutoClipboard Then s.ClipboardCopy() : e.Handled = True
                    Return
                Case Keys.X
                    If e.Control AndAlso AutoClipboard Then UndoManager.PerformUndoAction(New ClipboardCutUndoAction()) : e.Handled = True
                    Return
                Case Keys.V
                    If e.Control AndAlso AutoClipboard Then UndoManager.PerformUndoAction(New ClipboardPasteUndoAction()) : e.Handled = True
                    Return
                Case Keys.Z
                    If e.Control AndAlso AllowUndo Then UndoManager.Undo() : e.Handled = True
                    Return
                Case Keys.Y
                    If e.Control AndAlso AllowUndo Then UndoManager.Redo() : e.Handled = True
                    Return
                Case Else
                    Return
            End Select
            If extend Then
                ExtendSelectionTo(Math.Max(0, r), Math.Max(0, c))
            Else
                MoveActiveCell(r, c, True)
            End If
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _editing OrElse Char.IsControl(e.KeyChar) Then Return
            If RunMappedAction(New Keystroke(e.KeyChar), InputMapMode.WhenFocused) Then
                e.Handled = True
                Return
            End If
            StartCellEditing(e.KeyChar.ToString(), True)
            e.Handled = True
        End Sub

        Private Sub MoveActiveCell(ByVal row As Integer, ByVal column As Integer, ByVal clearSelection As Boolean)
            Dim s As SheetView = Sheet()
            row = Math.Max(0, Math.Min(row, s.RowCount - 1))
            column = Math.Max(0, Math.Min(column, s.ColumnCount - 1))
            Dim moved As Boolean = row <> s.ActiveRowIndex OrElse column <> s.ActiveColumnIndex
            s.SetActiveCell(row, column, clearSelection)
            ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
            If moved Then RaiseEvent EnterCell(Me, New EnterCellEventArgs(New SpreadView(Me), row, column))
        End Sub

        Private Sub ExtendSelectionTo(ByVal row As Integer, ByVal column As Integer)
            Dim s As SheetView = Sheet()
            Dim ar As Integer = s.ActiveRowIndex, ac As Integer = s.ActiveColumnIndex
            s.SelectionModel.SetSelection(Math.Min(ar, row), Math.Min(ac, column), Math.Abs(row - ar) + 1, Math.Abs(column - ac) + 1)
            ShowCell(0, 0, row, column, VerticalPosition.Nearest, HorizontalPosition.Nearest)
            Invalidate()
        End Sub

        ''' <summary>Called by the active sheet when its active cell moves: an open edit is ended.</summary>
        Friend Sub OnActiveCellMoved()
            If _editing Then StopCellEditing()
        End Sub
#End Region

#Region "Editing"
        ''' <summary>Opens the editor on the active cell, with the typed text or the cell's own value.</summary>
        Public Sub StartCellEditing(ByVal typed As String, ByVal replace As Boolean)
            Dim s As SheetView = Sheet()
            If s Is Nothing OrElse _editing OrElse s.RowCount = 0 OrElse s.ColumnCount = 0 Then Return
            Dim r As Integer = s.ActiveRowIndex, c As Integer = s.ActiveColumnIndex
            If s.Cells(r, c).Locked AndAlso s.Protect Then Return
            _editRow = r
            _editColumn = c
            Dim ct As CellType.BaseCellType = EditorTypeOf(s, r, c)
            ct.EditorControl = _editor
            _editing = True
            _editor.Font = s.Font()
            ct.SetEditorValue(s.GetValue(r, c))
            If typed IsNot Nothing AndAlso replace Then _editor.Text = typed
            PositionEditor()
            _editor.Visible = True
            _editor.Focus()
            _editor.SelectionStart = _editor.TextLength
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The type that edits a cell: the column's or the sheet's editor, else the cell's type.</summary>
        Private Shared Function EditorTypeOf(ByVal s As SheetView, ByVal row As Integer, ByVal column As Integer) As CellType.BaseCellType
            Dim ct As CellType.BaseCellType = TryCast(s.Columns(column).Editor, CellType.BaseCellType)
            If ct Is Nothing Then ct = TryCast(s.DefaultStyle.Editor, CellType.BaseCellType)
            If ct Is Nothing Then ct = s.GetCellType(row, column)
            Return If(ct, New CellType.GeneralCellType())
        End Function

        ''' <summary>Closes the editor and stores its value in the cell.</summary>
        Public Sub StopCellEditing()
            If Not _editing Then Return
            Dim s As SheetView = Sheet()
            _editing = False
            Dim ct As CellType.BaseCellType = EditorTypeOf(s, _editRow, _editColumn)
            ct.EditorControl = _editor
            Dim value As Object = ct.GetEditorValue()
            ct.EditorControl = Nothing
            Dim old As Object = s.GetValue(_editRow, _editColumn)
            Dim changed As Boolean = Not Object.Equals(old, value)
            If changed Then
                If AllowUndo Then
                    UndoManager.PerformUndoAction(New CellEditUndoAction(s, _editRow, _editColumn, value, False))
                Else
                    s.SetValue(_editRow, _editColumn, value)
                End If
            End If
            _editor.Visible = False
            If ContainsFocus Then Focus()
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
            If changed Then RaiseEvent Change(Me, New SheetViewEventArgs(_editRow, _editColumn))
            Invalidate()
        End Sub

        ''' <summary>Closes the editor and drops its text.</summary>
        Public Sub CancelCellEditing()
            If Not _editing Then Return
            _editing = False
            _editor.Visible = False
            Focus()
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
            Invalidate()
        End Sub

        Private Sub PositionEditor()
            If Not _editing Then Return
            Dim r As Rectangle = CellRectangle(_editRow, _editColumn)
            If r.IsEmpty Then
                _editor.Visible = False
            Else
                _editor.Bounds = New Rectangle(r.X + 1, r.Y + 1, Math.Max(10, r.Width - 2), Math.Max(10, r.Height - 2))
                _editor.Visible = True
            End If
        End Sub

        Private Sub OnEditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim actionKey As Object = _inputMaps(InputMapMode.WhenAncestorOfFocused).Get(New Keystroke(e.KeyCode, e.Modifiers))
            If actionKey IsNot Nothing Then
                If Object.Equals(actionKey, SpreadActions.None) Then
                    ' No action: Enter still ends the edit, in place.
                    If e.KeyCode = Keys.Enter Then
                        StopCellEditing()
                        e.SuppressKeyPress = True
                    End If
                    Return
                End If
                Dim action As Action = _actionMap.Get(actionKey)
                If action IsNot Nothing Then
                    action.PerformAction(New SpreadView(Me))
                Else
                    StopCellEditing()
                    RunBuiltIn(actionKey)
                End If
                e.Handled = True
                e.SuppressKeyPress = True
                Return
            End If
            Select Case e.KeyCode
                Case Keys.Enter, Keys.Tab
                    StopCellEditing()
                    OnKeyDown(e)
                    e.SuppressKeyPress = True
                Case Keys.Escape
                    CancelCellEditing()
                    e.SuppressKeyPress = True
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    ' Arrows the editor does not accept end the edit and move the active cell.
                    Dim accepts As FarPoint.Win.SuperEdit.AcceptsArrowKeys = _editor.AcceptsArrowKeys
                    Dim upDown As Boolean = e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down
                    Dim kept As Boolean = accepts = FarPoint.Win.SuperEdit.AcceptsArrowKeys.AllArrows OrElse
                        (upDown AndAlso accepts = FarPoint.Win.SuperEdit.AcceptsArrowKeys.UpDown) OrElse
                        (Not upDown AndAlso accepts = FarPoint.Win.SuperEdit.AcceptsArrowKeys.LeftRight)
                    If Not kept Then
                        StopCellEditing()
                        OnKeyDown(e)
                        e.SuppressKeyPress = True
                    End If
            End Select
        End Sub

        Private Sub OnEditorTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _editing Then RaiseEvent EditChange(Me, New EditorNotifyEventArgs(New SpreadView(Me), _editor, _editRow, _editColumn))
        End Sub
#End Region

#Region "Printing"
        Public Sub PrintSheet(ByVal sheetIndex As Integer)
            If sheetIndex < 0 OrElse sheetIndex >= Sheets.Count Then Return
            PrintSheet(Sheets(sheetIndex))
        End Sub

        ''' <summary>Prints a sheet as set by its PrintInfo: its range, headers, grid, header and footer text, margins and zoom.</summary>
        Public Sub PrintSheet(ByVal sheet As SheetView)
            If sheet Is Nothing Then Return
            Dim info As PrintInfo = If(sheet.PrintInfo, New PrintInfo())
            Using doc As New PrintDocument()
                doc.DocumentName = sheet.SheetName
                doc.DefaultPageSettings.Landscape = info.Orientation = PrintOrientation.Landscape
                If info.PaperSize IsNot Nothing Then doc.DefaultPageSettings.PaperSize = info.PaperSize
                doc.DefaultPageSettings.Margins = New Margins(info.Margin.Left, info.Margin.Right, info.Margin.Top, info.Margin.Bottom)
                Dim printer As New SheetPrinter(sheet, info)
                AddHandler doc.BeginPrint, AddressOf printer.BeginPrint
                AddHandler doc.PrintPage, AddressOf printer.PrintPage
                If info.Preview Then
                    Using dlg As New PrintPreviewDialog()
                        dlg.Document = doc
                        dlg.ShowDialog(FindForm())
                    End Using
                ElseIf info.ShowPrintDialog Then
                    Using dlg As New PrintDialog()
                        dlg.Document = doc
                        If dlg.ShowDialog(FindForm()) = DialogResult.OK Then doc.Print()
                    End Using
                Else
                    doc.Print()
                End If
            End Using
        End Sub

        ''' <summary>Lays out a sheet's print range on pages, row blocks first, and draws each page.</summary>
        Private NotInheritable Class SheetPrinter
            Private ReadOnly _sheet As SheetView
            Private ReadOnly _info As PrintInfo
            Private _r0, _r1, _c0, _c1 As Integer
            Private _nextRow, _nextColumn, _page As Integer

            Public Sub New(ByVal sheet As SheetView, ByVal info As PrintInfo)
                _sheet = sheet
                _info = info
            End Sub

            Public Sub BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
                If _info.PrintType = PrintType.CellRange Then
                    _r0 = Math.Max(0, _info.RowStart)
                    _c0 = Math.Max(0, _info.ColStart)
                    _r1 = If(_info.RowEnd < 0, _sheet.NonEmptyRowCount - 1, _info.RowEnd)
                    _c1 = If(_info.ColEnd < 0, _sheet.NonEmptyColumnCount - 1, _info.ColEnd)
                Else
                    _r0 = 0
                    _c0 = 0
                    _r1 = If(_info.UseMax, _sheet.NonEmptyRowCount - 1, _sheet.RowCount - 1)
                    _c1 = If(_info.UseMax, _sheet.NonEmptyColumnCount - 1, _sheet.ColumnCount - 1)
                End If
                _r1 = Math.Max(_r0, _r1)
                _c1 = Math.Max(_c0, _c1)
                _nextRow = _r0
                _nextColumn = _c0
                _page = 0
            End Sub

            Public Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
                _page += 1
                Dim g As Graphics = e.Graphics
                Dim bounds As Rectangle = e.MarginBounds
                Dim zoom As Single = If(_info.ZoomFactor <= 0, 1.0F, _info.ZoomFactor)
                Dim font As New Font(_sheet.Font().FontFamily, Math.Max(1.0F, _sheet.Font().Size * zoom))
                Try
                    Dim lineH As Single = font.GetHeight(g)
                    Dim top As Single = bounds.Top
                    If Not String.IsNullOrEmpty(_info.Header) Then
                        g.DrawString(ExpandCodes(_info.Header), font, Brushes.Black, bounds.Left, top)
                        top += lineH + Math.Max(0, _info.HeaderHeight)
                    End If
                    Dim bottom As Single = bounds.Bottom - If(String.IsNullOrEmpty(_info.Footer), 0, lineH + Math.Max(0, _info.FooterHeight))
                    Dim showColHeader As Boolean = _info.ShowColumnHeader = PrintHeader.Show
                    Dim showRowHeader As Boolean = _info.ShowRowHeader = PrintHeader.Show
                    Dim rowHeaderW As Single = If(showRowHeader, 40 * zoom, 0)
                    ' columns that fit this page
                    Dim lastCol As Integer = _nextColumn
                    Dim x As Single = bounds.Left + rowHeaderW
                    Do While lastCol <= _c1
                        Dim w As Single = _sheet.GetColumnWidth(lastCol) * zoom
                        If x + w > bounds.Right AndAlso lastCol > _nextColumn Then Exit Do
                        x += w
                        lastCol += 1
                    Loop
                    lastCol -= 1
                    Dim y As Single = top
                    Dim pen As Pen = Pens.Gray
                    If showColHeader Then
                        x = bounds.Left + rowHeaderW
                        For c As Integer = _nextColumn To lastCol
                            Dim w As Single = _sheet.GetColumnWidth(c) * zoom
                            g.DrawString(_sheet.Columns(c).Label, font, Brushes.Black, New RectangleF(x, y, w, lineH + 4))
                            If _info.ShowGrid Then g.DrawRectangle(pen, x, y, w, lineH + 4)
                            x += w
                        Next
                        y += lineH + 4
                    End If
                    Dim r As Integer = _nextRow
                    Do While r <= _r1
                        Dim h As Single = Math.Max(_sheet.GetRowHeight(r) * zoom, lineH + 2)
                        If y + h > bottom AndAlso r > _nextRow Then Exit Do
                        x = bounds.Left
                        If showRowHeader Then
                            g.DrawString(_sheet.Rows(r).Label, font, Brushes.Black, New RectangleF(x, y, rowHeaderW, h))
                            If _info.ShowGrid Then g.DrawRectangle(pen, x, y, rowHeaderW, h)
                            x += rowHeaderW
                        End If
                        For c As Integer = _nextColumn To lastCol
                            Dim w As Single = _sheet.GetColumnWidth(c) * zoom
                            g.DrawString(_sheet.GetText(r, c), font, Brushes.Black, New RectangleF(x + 1, y + 1, w - 2, h - 2))
                            If _info.ShowGrid Then g.DrawRectangle(pen, x, y, w, h)
                            x += w
                        Next
                        y += h
                        r += 1
                    Loop
                    If Not String.IsNullOrEmpty(_info.Footer) Then g.DrawString(ExpandCodes(_info.Footer), font, Brushes.Black, bounds.Left, bounds.Bottom - lineH)
                    ' next page: further rows of this column block, then the next column block
                    If r <= _r1 Then
                        _nextRow = r
                    Else
                        _nextRow = _r0
                        _nextColumn = lastCol + 1
                    End If
                    e.HasMorePages = _nextColumn <= _c1
                Finally
                    font.Dispose()
                End Try
            End Sub

            ''' <summary>Replaces the page-number code /p with the page number; other text prints as set.</summary>
            Private Function ExpandCodes(ByVal text As String) As String
                Return text.Replace("/p", CStr(_page))
            End Function
        End Class
#End Region

    End Class

End Namespace
