Namespace Reporting
Partial Module RegressionModule

    ''' <summary>
    ''' The sample rows of the two-sample report (ReportBuilder9.StratumTables, .CurveLimitsTable, .EquivalenceSummary) read the ValueNN
    ''' fields under these names: the columns the test rows (ReportBuilder9.SampleValuesTable) and the t tests
    ''' (ReportBuilder9.EquivalenceLimits, .RenderRuler) read as ValueNN keep their places.
    ''' </summary>
    Partial Public Structure AxisSettings
        ''' <summary>Value01: the number of observations (column 2 of the sample rows).</summary>
        Public Property Count As Double
            Get
                Return Value01
            End Get
            Set(value As Double)
                Value01 = value
            End Set
        End Property
        ''' <summary>Value02: the estimate; the test rows show it as the statistic (column 2).</summary>
        Public Property Estimate As Double
            Get
                Return Value02
            End Get
            Set(value As Double)
                Value02 = value
            End Set
        End Property
        ''' <summary>Value03: the standard error, which the test reports divide by.</summary>
        Public Property StdError As Double
            Get
                Return Value03
            End Get
            Set(value As Double)
                Value03 = value
            End Set
        End Property
        ''' <summary>Value04: the test value (column 4 of the test rows).</summary>
        Public Property TestValue As Double
            Get
                Return Value04
            End Get
            Set(value As Double)
                Value04 = value
            End Set
        End Property
        ''' <summary>Value07: the lower confidence limit.</summary>
        Public Property LowerLimit As Double
            Get
                Return Value07
            End Get
            Set(value As Double)
                Value07 = value
            End Set
        End Property
        ''' <summary>Value08: the upper confidence limit.</summary>
        Public Property UpperLimit As Double
            Get
                Return Value08
            End Get
            Set(value As Double)
                Value08 = value
            End Set
        End Property
        ''' <summary>Value05: the pooled standard deviation (DescriptiveStatistics.ComputeTwoSampleTest).</summary>
        Public Property StdDev As Double
            Get
                Return Value05
            End Get
            Set(value As Double)
                Value05 = value
            End Set
        End Property
    End Structure

End Module
End Namespace
