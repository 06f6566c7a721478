Namespace Reporting
Partial Module AppEnums

    ''' <summary>
    ''' The filter of the data window as ApplyFilter and the row loop of the filter use it: the
    ''' listing layout, the rows the filter passes and the row range it runs over.
    ''' </summary>
    Partial Public Structure GroupByDefinition
        Public Layouts() As ColumnLayout
        Public Filters() As FilterRange
        Public FilteredRows, UnfilteredRows As Integer

        ''' <summary>Whether the filter is in force; kept in FilterActive, which the other parts read.</summary>
        Public Property IsActive As Boolean
            Get
                Return FilterActive
            End Get
            Set(value As Boolean)
                FilterActive = value
            End Set
        End Property

        ''' <summary>The filter is enabled: IsEnabled, read under this name too.</summary>
        Public ReadOnly Property Enabled As Boolean
            Get
                Return IsEnabled
            End Get
        End Property

        ''' <summary>Set while the sheet is rewritten, so the filter is not run again.</summary>
        Public NoUpdate As Boolean

        ''' <summary>The filter has at least one condition.</summary>
        Public ReadOnly Property HasConditions As Boolean
            Get
                Return Filter.NumConditions > 0
            End Get
        End Property

        ''' <summary>A refresh of the filtered listing is due: RefreshNeeded, set under this name by the undo actions.</summary>
        Public Property IsRefreshPending As Boolean
            Get
                Return RefreshNeeded
            End Get
            Set(value As Boolean)
                RefreshNeeded = value
            End Set
        End Property
    End Structure

    ''' <summary>The row range a filter runs over, the row it is at and the variables it reads.</summary>
    Public Structure FilterRange
        Public CurrentRow, LastRow, ObservationCount, VariableCount As Integer
        Public Variables() As Values.ValueType
    End Structure

End Module
End Namespace
