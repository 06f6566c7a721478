Namespace Reporting
Partial Module PanelLoader

    Partial Public Structure OutputState
        ''' <summary>
        ''' The panel's sheet limits and the rows and columns chosen within them; EndParams and
        ''' EndData are the set-up values the regression panels give for the beta column and the
        ''' data rows.
        ''' </summary>
        Friend MaxRows As Integer
        Friend MaxColumns As Integer
        Friend MinRows As Integer
        Friend MinColumns As Integer
        Friend ChosenRows As Integer
        Friend ChosenColumns As Integer
        Friend EndParams As Integer
        Friend EndData As Integer
        ''' <summary>
        ''' The column widths that differ from the sheet default, as column number and width pairs
        ''' (1 to WidthCount).
        ''' </summary>
        Friend WidthCount As Integer
        Friend WidthColumns() As Integer
        Friend WidthValues() As Single
        ''' <summary>
        ''' The betas LoadTableData reads: VariableCount sizes BetaValues, and the NonZeroCount
        ''' index and value pairs fill it.
        ''' </summary>
        Friend VariableCount As Integer
        Friend BetaValues() As Single
        Friend NonZeroCount As Integer
        Friend NonZeroIndex() As Integer
        Friend NonZeroValue() As Single

        ''' <summary>The panel code's name for ColumnCount.</summary>
        Friend Property ColCount As Integer
            Get
                Return ColumnCount
            End Get
            Set(value As Integer)
                ColumnCount = value
            End Set
        End Property

        ''' <summary>LoadTableData's name for the Cells grid.</summary>
        Friend Property Matrix As String(,)
            Get
                Return Cells
            End Get
            Set(value As String(,))
                Cells = value
            End Set
        End Property
    End Structure

End Module
End Namespace
