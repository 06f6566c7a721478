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
