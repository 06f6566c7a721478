' Stand-in for FarPoint Spread's FarPoint.Win.Spread namespace, part 1 of 3 (the commercial grid control is
' not served by any registry): the enumerations, event arguments, styles, key and action maps, print
' settings, skins, renderers and clip captures that this program's callers name. Written from those callers.
' SheetView is in Spread.SheetView.vb, FpSpread in Spread.FpSpread.vb.


Namespace FarPoint.Win.Spread

#Region "Enumerations"
    Public Enum CellHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
        Distributed = 4
        Justify = 5
    End Enum

    Public Enum CellVerticalAlignment
        General = 0
        Top = 1
        Center = 2
        Bottom = 3
        Distributed = 4
        Justify = 5
    End Enum

    Public Enum SplitBoxPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum ScrollBarTrackPolicy
        Off = 0
        Vertical = 1
        Horizontal = 2
        Both = 3
    End Enum

    Public Enum ScrollTipPolicy
        Off = 0
        Vertical = 1
        Horizontal = 2
        Both = 3
    End Enum

    Public Enum ScrollBarMaxAlign
        [False] = 0
        [True] = 1
    End Enum

    Public Enum ScrollBarShowMax
        [False] = 0
        [True] = 1
    End Enum

    Public Enum InputMapMode
        WhenFocused = 0
        WhenAncestorOfFocused = 1
    End Enum

    Public Enum HorizontalPosition
        Nearest = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum VerticalPosition
        Nearest = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum SelectionBlockOptions
        None = 0
        Cells = 1
        Rows = 2
        Columns = 4
        Sheet = 8
    End Enum

    Public Enum HeaderAutoText
        Blank = 0
        Numbers = 1
        Letters = 2
    End Enum

    <Flags>
    Public Enum ClipboardOptions
        NoHeaders = 0
        AllHeaders = 1
        OnlyColumnHeaders = 2
        OnlyRowHeaders = 4
        [Default] = 0
    End Enum

    Public Enum ClipboardPasteOptions
        All = 0
        Values = 1
        Formatting = 2
        Formulas = 3
        AsString = 4
    End Enum

    Public Enum BorderCollapse
        [Default] = 0
        Collapse = 1
        Separate = 2
        Enhanced = 3
    End Enum

    Public Enum ComparisonOperator
        EqualTo = 0
        NotEqualTo = 1
        GreaterThan = 2
        GreaterThanOrEqualTo = 3
        LessThan = 4
        LessThanOrEqualTo = 5
        Between = 6
        NotBetween = 7
    End Enum

    Public Enum CursorType
        Normal = 0
        ColumnResize = 1
        RowResize = 2
        LockedCell = 3
        DragDropArea = 4
        DragFill = 5
    End Enum

    Public Enum DragFillMode
        Copy = 0
        Series = 1
        Replacement = 2
    End Enum

    Public Enum PrintType
        All = 0
        CellRange = 1
        CurrentPage = 2
        PageRange = 3
    End Enum

    Public Enum PrintOrientation
        Auto = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum PrintPageOrder
        Auto = 0
        DownThenOver = 1
        OverThenDown = 2
    End Enum

    Public Enum PrintHeader
        Show = 0
        Hide = 1
    End Enum

    Public Enum Centering
        None = 0
        Horizontal = 1
        Vertical = 2
        Both = 3
    End Enum

    Public Enum OperationMode
        Normal = 0
        [ReadOnly] = 1
        RowMode = 2
        SingleSelect = 3
        MultiSelect = 4
        ExtendedSelect = 5
    End Enum

    Public Enum HitTestType
        None = 0
        Viewport = 1
        RowHeader = 2
        SheetCorner = 3
        ColumnHeader = 4
    End Enum

    Public Enum ResetOption
        None = 0
        All = 1
        Current = 2
    End Enum
#End Region

#Region "Event arguments"
    ''' <summary>A change to a block of cells of a sheet.</summary>
    Public Class SheetViewEventArgs
        Inherits EventArgs

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer

        Public Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.New(row, column, 1, 1)
        End Sub

        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Me.Row = row
            Me.Column = column
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub
    End Class

    Public Delegate Sub SheetViewEventHandler(ByVal sender As Object, ByVal e As SheetViewEventArgs)

    ''' <summary>The active cell moved to Row, Column.</summary>
    Public Class EnterCellEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(ByVal view As SpreadView, ByVal row As Integer, ByVal column As Integer)
            Me.View = view
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Delegate Sub EnterCellEventHandler(ByVal sender As Object, ByVal e As EnterCellEventArgs)

    ''' <summary>The editor of the cell Row, Column changed.</summary>
    Public Class EditorNotifyEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property EditingControl As Control
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(ByVal view As SpreadView, ByVal editingControl As Control, ByVal row As Integer, ByVal column As Integer)
            Me.View = view
            Me.EditingControl = editingControl
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Delegate Sub EditorNotifyEventHandler(ByVal sender As Object, ByVal e As EditorNotifyEventArgs)

    ''' <summary>The left column of a column viewport changed.</summary>
    Public Class LeftChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property ColumnViewportIndex As Integer
        Public ReadOnly Property OldLeft As Integer
        Public ReadOnly Property NewLeft As Integer

        Public Sub New(ByVal columnViewportIndex As Integer, ByVal oldLeft As Integer, ByVal newLeft As Integer)
            Me.ColumnViewportIndex = columnViewportIndex
            Me.OldLeft = oldLeft
            Me.NewLeft = newLeft
        End Sub
    End Class

    Public Delegate Sub LeftChangeEventHandler(ByVal sender As Object, ByVal e As LeftChangeEventArgs)

    ''' <summary>The width of a column viewport changed.</summary>
    Public Class ColumnViewportWidthChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property ViewportIndex As Integer

        Public Sub New(ByVal viewportIndex As Integer)
            Me.ViewportIndex = viewportIndex
        End Sub
    End Class

    Public Delegate Sub ColumnViewportWidthChangedEventHandler(ByVal sender As Object, ByVal e As ColumnViewportWidthChangedEventArgs)

    ''' <summary>A block of columns, first to last, that the user resized together.</summary>
    Public Class ColumnWidthChangeExtents
        Public ReadOnly Property FirstColumn As Integer
        Public ReadOnly Property LastColumn As Integer

        Public Sub New(ByVal firstColumn As Integer, ByVal lastColumn As Integer)
            Me.FirstColumn = firstColumn
            Me.LastColumn = lastColumn
        End Sub
    End Class

    ''' <summary>The user zooms the grid; the handler may change NewZoomFactor or cancel.</summary>
    Public Class ZoomEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property OldZoomFactor As Single
        Public Property NewZoomFactor As Single

        Public Sub New(ByVal oldZoomFactor As Single, ByVal newZoomFactor As Single)
            Me.OldZoomFactor = oldZoomFactor
            Me.NewZoomFactor = newZoomFactor
        End Sub
    End Class

    Public Delegate Sub ZoomEventHandler(ByVal sender As Object, ByVal e As ZoomEventArgs)

    ''' <summary>The user is about to resize columns to Width; ColumnList holds ColumnWidthChangeExtents.</summary>
    Public Class ColumnWidthChangingEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property ColumnList As ArrayList
        Public ReadOnly Property Width As Integer

        Public Sub New(ByVal view As SpreadView, ByVal columnList As ArrayList, ByVal width As Integer)
            Me.View = view
            Me.ColumnList = columnList
            Me.Width = width
        End Sub
    End Class

    Public Delegate Sub ColumnWidthChangingEventHandler(ByVal sender As Object, ByVal e As ColumnWidthChangingEventArgs)

    ''' <summary>The user resized columns; ColumnList holds ColumnWidthChangeExtents.</summary>
    Public Class ColumnWidthChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property View As SpreadView
        Public ReadOnly Property ColumnList As ArrayList

        Public Sub New(ByVal view As SpreadView, ByVal columnList As ArrayList)
            Me.View = view
            Me.ColumnList = columnList
        End Sub
    End Class

    Public Delegate Sub ColumnWidthChangedEventHandler(ByVal sender As Object, ByVal e As ColumnWidthChangedEventArgs)

    ''' <summary>The tip shown while scrolling; the handler sets TipText. Row is -1 for a horizontal scroll.</summary>
    Public Class ScrollTipFetchEventArgs
        Inherits EventArgs

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Property TipText As String = ""
        Public Property ShowTip As Boolean = True

        Public Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Delegate Sub ScrollTipFetchEventHandler(ByVal sender As Object, ByVal e As ScrollTipFetchEventArgs)

    ''' <summary>A block of cells dragged to a new place; the handler may cancel it.</summary>
    Public Class DragDropBlockEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property RowBegin As Integer
        Public ReadOnly Property ColumnBegin As Integer
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer

        Public Sub New(ByVal rowBegin As Integer, ByVal columnBegin As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Me.RowBegin = rowBegin
            Me.ColumnBegin = columnBegin
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub
    End Class

    Public Delegate Sub DragDropBlockEventHandler(ByVal sender As Object, ByVal e As DragDropBlockEventArgs)
#End Region

#Region "Styles and appearance"
    ''' <summary>How a cell is drawn: colours, font and alignment.</summary>
    Public Class Appearance
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property SelectionBackColor As Color
        Public Property SelectionForeColor As Color
        Public Property Font As Font
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
    End Class

    ''' <summary>A style a sheet, header or range uses by default.</summary>
    Public Class StyleInfo
        Public Property Name As String = ""
        Public Property Parent As String = ""
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property Locked As Boolean
        Public Property NoteIndicatorColor As Color
        Public Property CellType As CellType.BaseCellType
        Public Property Renderer As Object
        Public Property Border As Object
        Public Property TabStop As Boolean = True
        ''' <summary>The cell type that edits cells of this style (its SetEditorValue and GetEditorValue are used).</summary>
        Public Property Editor As Object
        Public Property CellPadding As New CellPadding(0)
    End Class

    ''' <summary>Space between a cell's border and its content.</summary>
    Public Class CellPadding
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer

        Public Sub New(ByVal all As Integer)
            Me.New(all, all, all, all)
        End Sub

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>A look of the grid (colours), applied through FpSpread.Skin.</summary>
    <Serializable>
    Public Class SpreadSkin
        Public Property Name As String = ""
        Public Property BackColor As Color = SystemColors.Window
        Public Property GridLineColor As Color = SystemColors.ControlDark
        Public Property HeaderBackColor As Color = SystemColors.Control
        Public Property HeaderForeColor As Color = SystemColors.ControlText
        Public Property SelectionBackColor As Color = SystemColors.Highlight

        ''' <summary>
        ''' A skin for the grid. The skin file's own format is the maker's; this plain stand-in reads
        ''' nothing from the stream and gives the default colours, which the grid paints with.
        ''' </summary>
        Public Shared Function Load(ByVal stream As IO.Stream) As SpreadSkin
            Return New SpreadSkin()
        End Function

    End Class

    ''' <summary>Draws the active cell's frame.</summary>
    Public MustInherit Class FocusIndicatorRenderer
        Friend MustOverride Sub Paint(ByVal g As Graphics, ByVal r As Rectangle)
    End Class

    Public Class SolidFocusIndicatorRenderer
        Inherits FocusIndicatorRenderer

        Public Property Color As Color
        Public Property Thickness As Integer

        Public Sub New(ByVal color As Color, ByVal thickness As Integer)
            Me.Color = color
            Me.Thickness = thickness
        End Sub

        Friend Overrides Sub Paint(ByVal g As Graphics, ByVal r As Rectangle)
            Using p As New Pen(Color, Math.Max(1, Thickness))
                g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
            End Using
        End Sub
    End Class

    Public Class EnhancedFocusIndicatorRenderer
        Inherits FocusIndicatorRenderer

        Public Property Thickness As Integer = 2
        Public Property NormalColor As Color = Color.Black

        Friend Overrides Sub Paint(ByVal g As Graphics, ByVal r As Rectangle)
            Using p As New Pen(NormalColor, Math.Max(1, Thickness))
                g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>Colours of the grid's scroll bars.</summary>
    Public Class FlatScrollBarRenderer
        Public Property ArrowColor As Color
        Public Property BackColor As Color
        Public Property BorderActiveColor As Color
        Public Property BorderColor As Color
        Public Property TrackBarBackColor As Color
    End Class

    ''' <summary>The buttons of a grid scroll bar, named by a comma-separated list.</summary>
    Public Class FpScrollBarButtonCollection
        Public ReadOnly Property Names As String

        Public Sub New(ByVal names As String)
            Me.Names = names
        End Sub
    End Class

    ''' <summary>One of the grid's scroll bars as the designer sets it up.</summary>
    Public Class FpScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String = ""
        Public Property Renderer As FlatScrollBarRenderer
        ''' <summary>The system's scroll-bar width, which the grid keeps free beside its cells.</summary>
        Public ReadOnly Property Width As Integer = SystemInformation.VerticalScrollBarWidth
    End Class
#End Region

#Region "Keys and actions"
    ''' <summary>A key with its modifiers, or a typed character.</summary>
    Public Class Keystroke
        Public ReadOnly Property KeyCode As Keys
        Public ReadOnly Property Modifiers As Keys
        Public ReadOnly Property KeyChar As Char

        Public Sub New(ByVal keyCode As Keys, ByVal modifiers As Keys)
            Me.KeyCode = keyCode
            Me.Modifiers = modifiers
        End Sub

        Public Sub New(ByVal keyChar As Char)
            Me.KeyChar = keyChar
        End Sub

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim k As Keystroke = TryCast(obj, Keystroke)
            Return k IsNot Nothing AndAlso k.KeyCode = KeyCode AndAlso k.Modifiers = Modifiers AndAlso k.KeyChar = KeyChar
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return CInt(KeyCode) Xor (CInt(Modifiers) >> 4) Xor AscW(KeyChar)
        End Function
    End Class

    ''' <summary>Maps keystrokes to action keys; the grid looks keys up here before its own handling.</summary>
    Public Class InputMap
        Private ReadOnly _map As New Dictionary(Of Keystroke, Object)

        Public Sub Put(ByVal key As Keystroke, ByVal actionKey As Object)
            _map(key) = actionKey
        End Sub

        Public Function [Get](ByVal key As Keystroke) As Object
            Dim v As Object = Nothing
            _map.TryGetValue(key, v)
            Return v
        End Function

        Public Sub Remove(ByVal key As Keystroke)
            _map.Remove(key)
        End Sub

        Public Function Contains(ByVal key As Keystroke) As Boolean
            Return _map.ContainsKey(key)
        End Function

        Public Sub Clear()
            _map.Clear()
        End Sub
    End Class

    ''' <summary>Maps action keys to the actions the grid runs.</summary>
    Public Class ActionMap
        Private ReadOnly _map As New Dictionary(Of Object, Action)

        Public Sub Put(ByVal key As Object, ByVal action As Action)
            If key Is Nothing Then Return
            _map(key) = action
        End Sub

        Public Function [Get](ByVal key As Object) As Action
            Dim a As Action = Nothing
            If key IsNot Nothing Then _map.TryGetValue(key, a)
            Return a
        End Function

        Public Sub Remove(ByVal key As Object)
            If key IsNot Nothing Then _map.Remove(key)
        End Sub

        Public Sub Clear()
            _map.Clear()
        End Sub
    End Class

    ''' <summary>An action the grid runs for a key; sender is the SpreadView the key went to.</summary>
    Public MustInherit Class Action
        Public Overridable Sub PerformAction(ByVal sender As Object)
        End Sub
    End Class

    ''' <summary>The keys of the grid's built-in actions.</summary>
    Public NotInheritable Class SpreadActions
        Private Sub New()
        End Sub

        Public Shared ReadOnly None As Object = "None"
        Public Shared ReadOnly ClearCell As Object = "ClearCell"
        Public Shared ReadOnly MoveToNextRow As Object = "MoveToNextRow"
        Public Shared ReadOnly MoveToPreviousRow As Object = "MoveToPreviousRow"
        Public Shared ReadOnly MoveToNextColumn As Object = "MoveToNextColumn"
        Public Shared ReadOnly MoveToPreviousColumn As Object = "MoveToPreviousColumn"
        Public Shared ReadOnly MoveToLastCellWithData As Object = "MoveToLastCellWithData"
        Public Shared ReadOnly MoveToLastColumnWithData As Object = "MoveToLastColumnWithData"
        Public Shared ReadOnly ExtendToLastCellWithData As Object = "ExtendToLastCellWithData"
        Public Shared ReadOnly ExtendToLastColumnWithData As Object = "ExtendToLastColumnWithData"
    End Class
#End Region

#Region "Sorting and clip captures"
    ''' <summary>One sort key: the column and the direction.</summary>
    <Serializable>
    Public Class SortInfo
        Public Property Index As Integer
        Public Property Ascending As Boolean

        Public Sub New(ByVal index As Integer, ByVal ascending As Boolean)
            Me.Index = index
            Me.Ascending = ascending
        End Sub
    End Class

    ''' <summary>The heights and labels of a block of rows, captured for a later paste.</summary>
    <Serializable>
    Public Class RowClipInfoRange
        Friend Heights As Integer()
        Friend Labels As String()
    End Class

    ''' <summary>The widths and labels of a block of columns, captured for a later paste.</summary>
    <Serializable>
    Public Class ColumnClipInfoRange
        Friend Widths As Integer()
        Friend Labels As String()
    End Class

    ''' <summary>The values, notes and tags of a block of cells, captured so they can be pasted back.</summary>
    <Serializable>
    Public Class CellInfoRange
        Friend Values As Object(,)
        Friend Notes As String(,)
        Friend Tags As Object(,)

        Public ReadOnly Property RowCount As Integer
            Get
                Return Values.GetLength(0)
            End Get
        End Property

        Public ReadOnly Property ColumnCount As Integer
            Get
                Return Values.GetLength(1)
            End Get
        End Property

        ''' <summary>Captures range (whole rows or columns where its Row or Column is -1) of sheet.</summary>
        Public Shared Function FromCellRange(ByVal sheet As SheetView, ByVal range As CellRange, ByRef rowInfo As RowClipInfoRange, ByRef columnInfo As ColumnClipInfoRange) As CellInfoRange
            If sheet Is Nothing OrElse range Is Nothing Then Return Nothing
            Dim r0 As Integer = If(range.Row = -1, 0, range.Row)
            Dim c0 As Integer = If(range.Column = -1, 0, range.Column)
            Dim rc As Integer = Math.Max(0, If(range.Row = -1, sheet.RowCount, range.RowCount))
            Dim cc As Integer = Math.Max(0, If(range.Column = -1, sheet.ColumnCount, range.ColumnCount))
            Dim info As New CellInfoRange With {.Values = New Object(rc - 1, cc - 1) {}, .Notes = New String(rc - 1, cc - 1) {}, .Tags = New Object(rc - 1, cc - 1) {}}
            For r As Integer = 0 To rc - 1
                For c As Integer = 0 To cc - 1
                    Dim v As Object = sheet.GetValue(r0 + r, c0 + c)
                    info.Values(r, c) = If(v Is Nothing OrElse v.GetType().IsSerializable, v, v.ToString())
                    info.Notes(r, c) = sheet.GetNote(r0 + r, c0 + c)
                    Dim t As Object = sheet.GetTag(r0 + r, c0 + c)
                    info.Tags(r, c) = If(t Is Nothing OrElse t.GetType().IsSerializable, t, Nothing)
                Next
            Next
            If range.Row = -1 Then
                columnInfo = New ColumnClipInfoRange With {.Widths = New Integer(cc - 1) {}, .Labels = New String(cc - 1) {}}
                For c As Integer = 0 To cc - 1
                    columnInfo.Widths(c) = sheet.GetColumnWidth(c0 + c)
                    columnInfo.Labels(c) = sheet.Columns(c0 + c).Label
                Next
            End If
            If range.Column = -1 Then
                rowInfo = New RowClipInfoRange With {.Heights = New Integer(rc - 1) {}, .Labels = New String(rc - 1) {}}
                For r As Integer = 0 To rc - 1
                    rowInfo.Heights(r) = sheet.GetRowHeight(r0 + r)
                    rowInfo.Labels(r) = sheet.Rows(r0 + r).Label
                Next
            End If
            Return info
        End Function

        ''' <summary>Writes the captured cells back with their top-left at row, column.</summary>
        Friend Sub PasteTo(ByVal sheet As SheetView, ByVal row As Integer, ByVal column As Integer)
            For r As Integer = 0 To RowCount - 1
                For c As Integer = 0 To ColumnCount - 1
                    sheet.SetValue(row + r, column + c, Values(r, c))
                    sheet.SetNote(row + r, column + c, Notes(r, c))
                    sheet.SetTag(row + r, column + c, Tags(r, c))
                Next
            Next
        End Sub
    End Class
#End Region

#Region "Printing"
    ''' <summary>Page margins in hundredths of an inch.</summary>
    <Serializable>
    Public Class PrintMargin
        Public Property Left As Integer = 50
        Public Property Right As Integer = 50
        Public Property Top As Integer = 50
        Public Property Bottom As Integer = 50
        Public Property Header As Integer
        Public Property Footer As Integer
    End Class

    ''' <summary>A rule smart printing applies to fit a sheet on pages.</summary>
    <Serializable>
    Public MustInherit Class SmartPrintRule
        Public Property ResetOption As ResetOption

        Protected Sub New(ByVal resetOption As ResetOption)
            Me.ResetOption = resetOption
        End Sub
    End Class

    <Serializable>
    Public Class BestFitColumnRule
        Inherits SmartPrintRule

        Public Sub New(ByVal resetOption As ResetOption)
            MyBase.New(resetOption)
        End Sub
    End Class

    <Serializable>
    Public Class LandscapeRule
        Inherits SmartPrintRule

        Public Sub New(ByVal resetOption As ResetOption)
            MyBase.New(resetOption)
        End Sub
    End Class

    <Serializable>
    Public Class ScaleRule
        Inherits SmartPrintRule

        Public Property StartFactor As Single
        Public Property EndFactor As Single
        Public Property Interval As Single

        Public Sub New(ByVal resetOption As ResetOption, ByVal startFactor As Single, ByVal endFactor As Single, ByVal interval As Single)
            MyBase.New(resetOption)
            Me.StartFactor = startFactor
            Me.EndFactor = endFactor
            Me.Interval = interval
        End Sub
    End Class

    <Serializable>
    Public Class SmartPrintRulesCollection
        Inherits CollectionBase

        Public Function Add(ByVal rule As SmartPrintRule) As Integer
            Return List.Add(rule)
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As SmartPrintRule
            Get
                Return CType(List(index), SmartPrintRule)
            End Get
        End Property
    End Class

    ''' <summary>How a sheet prints: range, orientation, header and footer, margins, zoom.</summary>
    <Serializable>
    Public Class PrintInfo
        Public Property PrintType As PrintType = PrintType.All
        Public Property ColStart As Integer = -1
        Public Property ColEnd As Integer = -1
        Public Property RowStart As Integer = -1
        Public Property RowEnd As Integer = -1
        Public Property PageEnd As Integer = -1
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property HeaderHeight As Integer
        Public Property FooterHeight As Integer
        Public Property Orientation As PrintOrientation = PrintOrientation.Auto
        Public Property PageOrder As PrintPageOrder = PrintPageOrder.Auto
        Public Property Centering As Centering = Centering.None
        Public Property ShowColor As Boolean = True
        Public Property ShowGrid As Boolean = True
        Public Property ShowShadows As Boolean
        Public Property ShowBorder As Boolean = True
        Public Property ShowColumnHeader As PrintHeader = PrintHeader.Show
        Public Property ShowRowHeader As PrintHeader = PrintHeader.Show
        Public Property ShowPrintDialog As Boolean
        Public Property Preview As Boolean
        Public Property UseMax As Boolean = True
        Public Property UseSmartPrint As Boolean
        Public Property SmartPrintPagesWide As Integer = 1
        Public Property SmartPrintPagesTall As Integer = 1
        Public Property SmartPrintRules As SmartPrintRulesCollection
        Public Property BestFitCols As Boolean
        Public Property BestFitRows As Boolean
        Public Property ZoomFactor As Single = 1.0F
        Public Property Margin As New PrintMargin()
        Public Property PaperSize As System.Drawing.Printing.PaperSize
    End Class
#End Region

    ''' <summary>Where a point of the grid falls: the part and, for a column header, the resize edge.</summary>
    Public Class HitTestInformation
        Public ReadOnly Property Type As HitTestType
        Public ReadOnly Property HeaderInfo As HeaderHitTestInformation

        Public Sub New(ByVal type As HitTestType, ByVal headerInfo As HeaderHitTestInformation)
            Me.Type = type
            Me.HeaderInfo = headerInfo
        End Sub
    End Class

    Public Class HeaderHitTestInformation
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property InColumnResize As Boolean
        Public ReadOnly Property ResizingColumn As Integer

        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal inColumnResize As Boolean, ByVal resizingColumn As Integer)
            Me.Row = row
            Me.Column = column
            Me.InColumnResize = inColumnResize
            Me.ResizingColumn = resizingColumn
        End Sub
    End Class

    ''' <summary>What an undo action receives as sender: the grid and the sheet it shows.</summary>
    Public Class SpreadView
        Public ReadOnly Property Owner As FpSpread

        Public Sub New(ByVal owner As FpSpread)
            Me.Owner = owner
        End Sub

        Public Function GetSheetView() As SheetView
            If Owner Is Nothing Then Return Nothing
            Return Owner.ActiveSheet
        End Function
    End Class

End Namespace
