Namespace Reporting
Partial Module Calculation

    Partial Public Structure DataSeries
        ''' <summary>The worksheet row the program row was read from, under the names each program's reader writes it by.</summary>
        Public RowNum, DataRow, CoefNo, ConsNo, Differences As Integer
    End Structure

    ''' <summary>
    ''' One data row of a classification or component analysis: its worksheet row (LabelText),
    ''' its use (Status: 0 used, 1 or -1 left out, other values kept but not fitted), its known
    ''' group and column, the group it is assigned to, and its proportion.
    ''' </summary>
    Public Structure PlotRecord
        Public LabelText As Integer
        Public Status As Integer
        Public GroupIndex As Integer
        Public PredictedGroup As Integer
        Public ColumnNo As Integer
        Public Proportion As Double
    End Structure

End Module
End Namespace
