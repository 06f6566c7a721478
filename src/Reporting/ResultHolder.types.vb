Namespace Reporting

Partial Module ResultHolder

    Partial Structure ResultSet

        ''' <summary>
        ''' One test of the two correlated proportions: NullValue and Alpha are its inputs; the
        ''' estimate, its standard error, the statistic, its probability and the decision its result.
        ''' </summary>
        Public Structure TestRecord
            Public NullValue As Double
            Public Alpha As Double
            Public Estimate As Double
            Public StdError As Double
            Public Statistic As Double
            Public Probability As Double
            Public Decision As String
        End Structure

    End Structure

End Module

End Namespace
