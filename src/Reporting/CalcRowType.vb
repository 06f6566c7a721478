Namespace Reporting
    ''' <summary>
    ''' The row-selection methods of a chart's calculation rows (RowRangeType.Method), numbered as
    ''' the panel list stores them and as the other chart builders test them: 0 all rows, 1 rows
    ''' First to Last, 2 all rows less an excluded set.
    ''' </summary>
    Public Module CalcRowType
        Public Enum CalcMethods
            All = 0
            FirstLastN = 1
            ExcludeSet = 2
        End Enum
    End Module
End Namespace
