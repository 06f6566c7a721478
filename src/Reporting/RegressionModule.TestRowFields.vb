Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module RegressionModule

    ''' <summary>
    ''' The test row of a sample comparison is written from the ValueNN fields (ReportBuilder9.SampleValuesTable);
    ''' the other test report reads the same columns under these names.
    ''' </summary>
    Partial Public Structure AxisSettings
        ''' <summary>Value02: the test statistic (column 2).</summary>
        Public Property Statistic As Double
            Get
                Return Value02
            End Get
            Set(value As Double)
                Value02 = value
            End Set
        End Property
        ''' <summary>Value03: the degrees of freedom (column 3).</summary>
        Public Property Divisions As Double
            Get
                Return Value03
            End Get
            Set(value As Double)
                Value03 = value
            End Set
        End Property
        ''' <summary>Value04: column 4.</summary>
        Public Property ZValue As Double
            Get
                Return Value04
            End Get
            Set(value As Double)
                Value04 = value
            End Set
        End Property
        ''' <summary>Value10: column 5.</summary>
        Public Property MedianValue As Double
            Get
                Return Value10
            End Get
            Set(value As Double)
                Value10 = value
            End Set
        End Property
        ''' <summary>Value06: the probability compared with the significance level (column 6).</summary>
        Public Property AbsDelta As Double
            Get
                Return Value06
            End Get
            Set(value As Double)
                Value06 = value
            End Set
        End Property
    End Structure

End Module
End Namespace
