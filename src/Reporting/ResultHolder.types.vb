Namespace Reporting

Partial Module ResultHolder

    Partial Structure ResultSet

        ''' <summary>
        ''' One correlation setting of the two-correlation study: Name2 the correlation, AlphaLevel
        ''' the significance level, and the Depth, Width2 and Area columns its report row prints.
        ''' </summary>
        Public Structure TargetSpec
            Public AlphaLevel As Double
            Public Name2 As Double
            Public Area As Double
            Public Depth As Double
            Public Width2 As Double
        End Structure

        ''' <summary>One one-sided z test of an equivalence bound: its statistic and probability.</summary>
        Public Structure ZTestResult
            Public ZValue As Double
            Public Probability As Double
        End Structure

        ''' <summary>One one-sided test of an equivalence bound: its distribution value and p-value.</summary>
        Public Structure TailTestResult
            Public Cdf As Double
            Public PValue As Double
        End Structure

    End Structure

End Module

End Namespace
