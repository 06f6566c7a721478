Namespace Reporting
Partial Module AppEnums

    ''' <summary>
    ''' The names the filter code, the toolbars and the macro recorder read the data window's
    ''' filter under. Each reads the record the filter keeps: the switch the user sets (IsEnabled),
    ''' the filter in force (FilterON, set by SetFilterState), the filter built with variables to
    ''' read (FilterActive), its change and refresh flags, its statement (Filter), the hide-rows
    ''' option (ShowDetails, which SetFilterActive applies) and the row counts of the filter loop.
    ''' </summary>
    Partial Public Structure GroupByDefinition
        ''' <summary>The parsed filter statement: ApplyFilter parses into ParseStates(0), and the row loop evaluates it.</summary>
        Public ParseStates() As ExportSettings
        ''' <summary>The statement has been parsed since the sheet last changed.</summary>
        Public FilterBuilt As Boolean
        Public HasGroupBy As Boolean
        Public AllowEdit As Boolean
        Public IsVariableSpreadsheetShowing As Boolean
        Public FlagCalcDataEvent As Boolean
        Public IsOptimized, IsChecked As Boolean
        Public FixedPrecision, ProbUpperTail As Boolean

        Public Property Expressions As ExportSettings()
            Get
                Return ParseStates
            End Get
            Set(value As ExportSettings())
                ParseStates = value
            End Set
        End Property

        Public Property Conditions As FilterType
            Get
                Return Filter
            End Get
            Set(value As FilterType)
                Filter = value
            End Set
        End Property
        Public Property CurrentFilter As FilterType
            Get
                Return Filter
            End Get
            Set(value As FilterType)
                Filter = value
            End Set
        End Property
        Public ReadOnly Property SelectionLimit As FilterType
            Get
                Return Filter
            End Get
        End Property
        Public ReadOnly Property Status As FilterType
            Get
                Return Filter
            End Get
        End Property

        ''' <summary>The statement parsed without error.</summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return Not Filter.HasError
            End Get
        End Property
        Public ReadOnly Property AllBetasValid As Boolean
            Get
                Return Not Filter.HasError
            End Get
        End Property
        Public ReadOnly Property IsDefined As Boolean
            Get
                Return HasConditions
            End Get
        End Property
        Public ReadOnly Property HasFilter As Boolean
            Get
                Return HasConditions
            End Get
        End Property

        Public Property IsApplied As Boolean
            Get
                Return FilterON
            End Get
            Set(value As Boolean)
                FilterON = value
            End Set
        End Property
        Public ReadOnly Property Active As Boolean
            Get
                Return FilterActive
            End Get
        End Property
        Public ReadOnly Property FilterApplied As Boolean
            Get
                Return FilterActive
            End Get
        End Property
        ''' <summary>The switch as it stood before ApplyFilter, restored when the statement fails.</summary>
        Public ReadOnly Property PreviouslyActive As Boolean
            Get
                Return IsEnabled
            End Get
        End Property

        Public Property IsUpdatePending As Boolean
            Get
                Return RefreshNeeded
            End Get
            Set(value As Boolean)
                RefreshNeeded = value
            End Set
        End Property
        Public Property Changed As Boolean
            Get
                Return FilterChanged
            End Get
            Set(value As Boolean)
                FilterChanged = value
            End Set
        End Property
        Public Property HasChanged As Boolean
            Get
                Return FilterChanged
            End Get
            Set(value As Boolean)
                FilterChanged = value
            End Set
        End Property
        Public ReadOnly Property IsModified As Boolean
            Get
                Return FilterChanged
            End Get
        End Property

        Public ReadOnly Property HideFilteredRows As Boolean
            Get
                Return ShowDetails
            End Get
        End Property
        Public ReadOnly Property HideRows As Boolean
            Get
                Return ShowDetails
            End Get
        End Property

        ''' <summary>The rows the filter keeps and the rows it has looked at.</summary>
        Public ReadOnly Property NumRowsKept As Integer
            Get
                Return UnfilteredRows
            End Get
        End Property
        Public ReadOnly Property NumRowsTotal As Integer
            Get
                Return UnfilteredRows + FilteredRows
            End Get
        End Property
        Public ReadOnly Property RowCount As Integer
            Get
                Return UnfilteredRows
            End Get
        End Property
        Public ReadOnly Property Rows As Integer
            Get
                Return UnfilteredRows + FilteredRows
            End Get
        End Property
        Public ReadOnly Property HasRowIndices As Boolean
            Get
                Return Filters IsNot Nothing
            End Get
        End Property
        ''' <summary>The last row the filter runs to.</summary>
        Public ReadOnly Property RowLimit As Integer
            Get
                If Filters Is Nothing Then Return 0
                Return Filters(0).LastRow
            End Get
        End Property
        Public Property ListConditions As FilterRange()
            Get
                Return Filters
            End Get
            Set(value As FilterRange())
                Filters = value
            End Set
        End Property
    End Structure

    Partial Public Structure FilterRange
        ''' <summary>The rows the filter runs over, 1 to LastRow.</summary>
        Public ReadOnly Property RowCount As Integer
            Get
                Return LastRow
            End Get
        End Property
        Public ReadOnly Property ActiveRowCount As Integer
            Get
                Return LastRow
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' The value-label lists under the names the import, export and label forms use: the count
    ''' of lists (Count, which is also the list SetLastLabelName last added), the lists (Lists) and
    ''' the modified flag (WorksheetModified).
    ''' </summary>
    Partial Public Structure ExportOptions
        Public Property ListCount As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property ValueLabelCount As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property VariableCount As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property ValueLabelListIndex As Integer
            Get
                Return Count
            End Get
            Set(value As Integer)
                Count = value
            End Set
        End Property
        Public Property ValueLabelList As ValueLabelListType()
            Get
                Return Lists
            End Get
            Set(value As ValueLabelListType())
                Lists = value
            End Set
        End Property
        Public Property ValueLabels As ValueLabelListType()
            Get
                Return Lists
            End Get
            Set(value As ValueLabelListType())
                Lists = value
            End Set
        End Property
        Public Property Modified As Boolean
            Get
                Return WorksheetModified
            End Get
            Set(value As Boolean)
                WorksheetModified = value
            End Set
        End Property
    End Structure

    Partial Public Structure GroupBySystemType
        ''' <summary>The page count of a report printed by group-by values; each page title adds one.</summary>
        Public PageNumber As Integer

        ''' <summary>With group-by off, the procedure clears the groups: Reset.</summary>
        Public Function DeleteFiltersAndHiddenRows(ByVal keepError As Boolean) As Boolean
            Return Reset(keepError)
        End Function
    End Structure

    ''' <summary>
    ''' The cell type of a text (Secondary) data column: text up to MaxTextLength, shown with the
    ''' value label of its variable when one is set, left aligned.
    ''' </summary>
    Friend NotInheritable Class FilterState : Inherits FarPoint.Win.Spread.CellType.TextCellType
        Private ReadOnly _variable As Integer
        Sub New(Optional ByVal variableIndex As Integer = 0)
            MaxLength = Values.MaxTextLength
            _variable = variableIndex
        End Sub
        Public Overrides Sub PaintCell(g As Graphics, r As Rectangle, appearance As FarPoint.Win.Spread.Appearance,
                                       value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
            If value Is Nothing Then Exit Sub
            ProcDataHelpers.ApplyFactorValue(_variable, value)
            appearance.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
            MyBase.PaintCell(g, r, appearance, value, isSelected, isLocked, zoomFactor)
        End Sub
    End Class

    ''' <summary>
    ''' The cell type of a date (Tertiary) data column: a date is shown through FormatString,
    ''' anything else as text, with the value label of its variable when one is set.
    ''' </summary>
    Friend NotInheritable Class TransformationStore : Inherits FarPoint.Win.Spread.CellType.GeneralCellType
        Private ReadOnly _variable As Integer
        Sub New(Optional ByVal formatSpec As String = "", Optional ByVal variableIndex As Integer = 0)
            FormatString = formatSpec
            _variable = variableIndex
        End Sub
        Public Overrides Function Format(ByVal value As Object) As String
            If TypeOf value Is Date Then
                If String.IsNullOrEmpty(FormatString) Then Return CDate(value).ToString()
                Return CDate(value).ToString(FormatString)
            End If
            Return MyBase.Format(value)
        End Function
        Public Overrides Sub PaintCell(g As Graphics, r As Rectangle, appearance As FarPoint.Win.Spread.Appearance,
                                       value As Object, isSelected As Boolean, isLocked As Boolean, zoomFactor As Single)
            If value Is Nothing Then Exit Sub
            If Not TypeOf value Is Date Then ProcDataHelpers.ApplyFactorValue(_variable, value)
            MyBase.PaintCell(g, r, appearance, value, isSelected, isLocked, zoomFactor)
        End Sub
    End Class

    ''' <summary>The editor of text data columns: text up to MaxTextLength.</summary>
    Friend NotInheritable Class GroupByState : Inherits FarPoint.Win.Spread.CellType.TextCellType
        Sub New()
            MaxLength = Values.MaxTextLength
        End Sub
    End Class

    ''' <summary>The editor of date data columns: text that reads as a date is stored as a Date.</summary>
    Friend NotInheritable Class DataSource : Inherits FarPoint.Win.Spread.CellType.GeneralCellType
        Public Overrides Function GetEditorValue() As Object
            Dim val As Object = MyBase.GetEditorValue()
            If TypeOf val Is String AndAlso IsDate(val) Then Return CDate(val)
            Return val
        End Function
    End Class

    ''' <summary>The default cell type of the window's sheets: plain text.</summary>
    Friend NotInheritable Class LabelCellType : Inherits FarPoint.Win.Spread.CellType.TextCellType
        Sub New()
            MaxLength = Values.MaxTextLength
        End Sub
    End Class

    ''' <summary>The cell type of the transform lines when they are not editable: read-only text.</summary>
    Friend NotInheritable Class TransformOptions : Inherits FarPoint.Win.Spread.CellType.TextCellType
        Sub New()
            [ReadOnly] = True
        End Sub
    End Class

    ''' <summary>The text cell of the data-entry tool's input column.</summary>
    Friend NotInheritable Class DataEntryButtonCellType : Inherits FarPoint.Win.Spread.CellType.TextCellType
    End Class

    ''' <summary>The text cell along an edge of the preview sheet, across a row (Horizontal) or down a column.</summary>
    Friend NotInheritable Class EdgeButtonCellType : Inherits FarPoint.Win.Spread.CellType.TextCellType
        Friend ReadOnly Horizontal As Boolean
        Sub New(ByVal horizontal As Boolean)
            Me.Horizontal = horizontal
        End Sub
    End Class

    ''' <summary>The row-label cell of the lookup sheet: its title, its row number and the last storage column.</summary>
    Friend NotInheritable Class NumericCellType : Inherits FarPoint.Win.Spread.CellType.GeneralCellType
        Friend ReadOnly Title As String
        Friend ReadOnly RowNumber As Integer
        Friend ReadOnly LastColumn As Integer
        Sub New(ByVal title As String, ByVal rowNumber As Integer, ByVal lastColumn As Integer)
            Me.Title = title
            Me.RowNumber = rowNumber
            Me.LastColumn = lastColumn
        End Sub
    End Class

    ''' <summary>The drop-down of a data-entry field: the field's distinct values, typed as its data kind.</summary>
    Friend NotInheritable Class ValueTypeComboCellType : Inherits FarPoint.Win.Spread.CellType.ComboBoxCellType
        Private ReadOnly _kind As Values.DataKind
        Sub New(ByVal kind As Values.DataKind)
            _kind = kind
            Editable = True
        End Sub
        Public Function GetValueType() As Values.DataKind
            Return _kind
        End Function
    End Class

    ''' <summary>
    ''' The transformation (calculated column) table of the data window: the transformation rows
    ''' (Rows, 1 to RowCount), the selected entries (Items, 1 to Total), the per-column dependency
    ''' lists (Columns, 1 to ColumnCount), the order they run in (DisplayOrder) and the flags the
    ''' recalculation, undo and menu code set and test.
    ''' </summary>
    Public Structure ColumnSelection
        Public Rows() As ColumnGroupInfo
        Public RowCount As Integer
        Public Items() As ColumnGroupInfo
        Public Total As Integer
        Public Columns() As ColumnDependency
        Public ColumnCount As Integer
        Public DisplayOrder() As Integer
        Public PositionMap() As Integer
        Public IndexMap() As Integer
        Public CurrentRow As Integer
        Public IsSelectionActive As Boolean
        Public RefreshPending, NeedsRefresh, ParsePending, DeferUpdate As Boolean
        Public HasSelfReferences, IsCheckPending, HasVariableRows, HasCalcRows As Boolean
        Public LockEntries, LockedEntryFound, IsReadOnly, IsOpen, IsFirst, IsLast, IsReady As Boolean
        Public IsModified, UndoChanged, IsSelected, IsReloadRequired, HasPendingSelection As Boolean
        Public HasActiveFilter, HasActiveSort As Boolean
        Public AutoRecalc, NeedsRecalc, FlagRecalcEvent As Boolean
        Public ExitConditionPending, ExitConditionFlag As Boolean
        Public bDataRankOrTrans, LastColumnOccupied, TableFormat As Boolean

        ''' <summary>The selected entries, 1 to Total.</summary>
        Public ReadOnly Property NumItems As Integer
            Get
                Return Total
            End Get
        End Property
        ''' <summary>A selection is in force.</summary>
        Public ReadOnly Property Enabled As Boolean
            Get
                Return IsSelectionActive
            End Get
        End Property
        Public ReadOnly Property IsActive As Boolean
            Get
                Return IsSelectionActive
            End Get
        End Property
        Public ReadOnly Property HasSelection As Boolean
            Get
                Return IsSelectionActive
            End Get
        End Property
        ''' <summary>Transformations are defined.</summary>
        Public ReadOnly Property HasFormulas As Boolean
            Get
                Return HasCalcRows
            End Get
        End Property
        ''' <summary>The transformations are recalculated when data change: AutoRecalc.</summary>
        Public ReadOnly Property AutoReload As Boolean
            Get
                Return AutoRecalc
            End Get
        End Property
    End Structure

    ''' <summary>A data column and the variables (VarIndices, 1 to VarCount) its transformations read.</summary>
    Public Structure ColumnDependency
        Public ColumnNumber As Integer
        Public ColumnKind As ColumnType
        Public VarIndices() As Integer
        Public VarCount As Integer
        Public NeedsRecalc As Boolean
    End Structure

    ''' <summary>
    ''' A transformation row under the names the transformation code reads it by: its target
    ''' column is Index, its kind Alignment, and the columns it depends on are Children, 1 to
    ''' Level.
    ''' </summary>
    Partial Public Structure ColumnGroupInfo
        Public Property TargetColumn As Integer
            Get
                Return Index
            End Get
            Set(value As Integer)
                Index = value
            End Set
        End Property
        Public Property DependentOrColumnOrder As Integer
            Get
                Return Index
            End Get
            Set(value As Integer)
                Index = value
            End Set
        End Property
        Public Property ColumnNumber As Integer
            Get
                Return Index
            End Get
            Set(value As Integer)
                Index = value
            End Set
        End Property
        Public Property Transformation As Integer
            Get
                Return Index
            End Get
            Set(value As Integer)
                Index = value
            End Set
        End Property
        Public Property Type As ColumnType
            Get
                Return Alignment
            End Get
            Set(value As ColumnType)
                Alignment = value
            End Set
        End Property
        Public Property Kind As ColumnType
            Get
                Return Alignment
            End Get
            Set(value As ColumnType)
                Alignment = value
            End Set
        End Property
        Public Property Parent As Integer
            Get
                Return Level
            End Get
            Set(value As Integer)
                Level = value
            End Set
        End Property
        Public Property ColumnCount As Integer
            Get
                Return Level
            End Get
            Set(value As Integer)
                Level = value
            End Set
        End Property
        Public Property Order As Integer()
            Get
                Return Children
            End Get
            Set(value As Integer())
                Children = value
            End Set
        End Property
        Public Property Columns As Integer()
            Get
                Return Children
            End Get
            Set(value As Integer())
                Children = value
            End Set
        End Property
    End Structure

    ''' <summary>The find-and-replace state of the data window: the texts, their histories, the match options and the last tab and search kind used.</summary>
    Public Structure OutputProcessor
        Public FindStr, Replace As String
        Public SearchAr(), ReplaceAr() As String
        Public SgSearchMultiMatchState, SgSearchWholeMatchState As Integer
        Public OptionsNumber, LastSearchNumber As Integer
        Public IsSelected, ChangingControlValue As Boolean
    End Structure

    ''' <summary>
    ''' The choices of the create-contrast dialog that InsertBlock carries out: the contrast kind,
    ''' the source columns (SelectedRows, 1 to LastRow) with their filled lengths (Indexes), their
    ''' categories (Cells), the reference level (FirstRow, Subtitle), the result columns from
    ''' ColumnCount, RowCount to a source, and the contrast coefficients (Measures).
    ''' </summary>
    Public Structure GroupSettings
        Public Contrast As ZENDEZO.Enums._ContrastCode
        Public Title, Subtitle As String
        Public LastRow, FirstRow, RowCount, ColumnCount, GroupLevel As Integer
        Public Margin, Padding, Offset, Depth, Limit, Priority As Integer
        Public SelectedRows(), Indexes() As Integer
        Public Cells(,) As Object
        Public Measures(,) As Double
        Public IsVisible, IsEnabled As Boolean
    End Structure

    ''' <summary>One entry of the function and table descriptors ResourceParser loads.</summary>
    Public Structure TableInfo
        Public Name, Label, Keyword, Code, Value, Title, Footer, DatasetName, strFunctionRange As String
        Public ArgumentCount, EntryType, ReturnCode, nDimentions, VariableType As Integer
        Public TableId, ColumnId, RowCount, ColumnCount As Integer
        Public Precedence As Integer
    End Structure

    ''' <summary>
    ''' The cells a procedure's run writes to the data sheet: between BeginUpdate and EndUpdate,
    ''' RefreshCell widens the range to each written cell (1-based row and column).
    ''' </summary>
    Public Structure RangeBounds
        Public Updating As Boolean
        Public FirstRow, LastRow, FirstColumn, LastColumn As Integer

        Public Sub BeginUpdate()
            Updating = True
            FirstRow = 0 : LastRow = 0 : FirstColumn = 0 : LastColumn = 0
        End Sub

        Public Sub EndUpdate()
            Updating = False
        End Sub

        Public Sub RefreshCell(ByVal row As Integer, ByVal col As Integer)
            If FirstRow = 0 OrElse row < FirstRow Then FirstRow = row
            If row > LastRow Then LastRow = row
            If FirstColumn = 0 OrElse col < FirstColumn Then FirstColumn = col
            If col > LastColumn Then LastColumn = col
        End Sub
    End Structure

    ''' <summary>One condition of a filter statement as FilterEvaluator splits it: its combine word, kind, and up to two operator and value clauses.</summary>
    Public Structure ListFilter
        Public Combine As CombineType
        Public Kind As ConditionKind
        Public ItemCount As Integer
        Public Operators() As RangeOperator
        Public Values5() As String
    End Structure

    ''' <summary>
    ''' One field of a fixed-format export: its line (MarginLeft), variable (MarginTop), first
    ''' character (MarginRight), format kind (PageWidth), width (MarginBottom), decimals
    ''' (PageHeight) and its number format and output pattern (HeaderText, FooterText).
    ''' </summary>
    Public Structure PageMetrics
        Public MarginLeft, MarginTop, MarginRight, MarginBottom, PageWidth, PageHeight As Integer
        Public HeaderText, FooterText As String
    End Structure

    ''' <summary>One entry of the recent-files list: the file (Caption), its type (Prefix), whether it is an example (IsRequired), its import settings (Suffix) and whether they are kept (MaxWidth).</summary>
    Public Structure FileEntry
        Public Caption, Prefix, Suffix As String
        Public IsRequired As Boolean
        Public MaxWidth As Integer

        Public Function Clone() As FileEntry
            Return Me
        End Function
    End Structure

    ''' <summary>
    ''' The working record of EquationParser for one statement: Suffix the text, Prefix the error
    ''' message (MinWidth non-zero on error), the tokens (Headers, Tags), the postfix output
    ''' (ColumnNames) over the operator stack (RowNames), the variables read (Positions, Row of
    ''' them), the column ranges (Ranges), the operand stack (Items, Extras) and the result
    ''' (DefaultValue). The IF lines of the transform code also keep their target columns in Order.
    ''' </summary>
    Public Structure ExportSettings
        Public Prefix, Suffix As String
        Public MinWidth As Integer
        Public Row, Column As Integer
        Public StartColumn, EndColumn, StartRow, EndRow As Integer
        Public Height, Margin, RowLimit As Integer
        Public Positions() As Integer
        Public Order() As Integer
        Public ColumnNames(), RowNames(), Headers(), Tags(), Footers() As String
        Public Items(), Extras() As Object
        Public DefaultValue As Object
        Public Ranges() As IndexRange
        Public Weights() As Double

        Public ReadOnly Property Result As Object
            Get
                Return DefaultValue
            End Get
        End Property
    End Structure

    ''' <summary>A range of columns or stages, Start to End; End = 0 marks a single one.</summary>
    Public Structure IndexRange
        Public Start, [End] As Integer
    End Structure

End Module
End Namespace
