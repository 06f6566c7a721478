Namespace Reporting
Partial Friend Module ChartParameterTypes

    Partial Public Structure QCXbarParmsType
        ''' <summary>The slope of each segment's trend line beside its intercept axbar (a + b x row), read and written under this name too: ScaledXBarHigh.</summary>
        Public Property bxbar As Double()
            Get
                Return ScaledXBarHigh
            End Get
            Set(value As Double())
                ScaledXBarHigh = value
            End Set
        End Property

        ''' <summary>The capability bins, read and written under this name too: LimitBins.</summary>
        Public Property bin As LimitsType(,)
            Get
                Return LimitBins
            End Get
            Set(value As LimitsType(,))
                LimitBins = value
            End Set
        End Property

        ''' <summary>CpkFirst under the short name its capability report uses.</summary>
        Public Property cpk1 As Object()
            Get
                Return CpkFirst
            End Get
            Set(value As Object())
                CpkFirst = value
            End Set
        End Property

        ''' <summary>CpkSecond under the short name its capability report uses.</summary>
        Public Property cpk2 As Object()
            Get
                Return CpkSecond
            End Get
            Set(value As Object())
                CpkSecond = value
            End Set
        End Property

        ''' <summary>CapabilityCp under the short name its capability report uses.</summary>
        Public Property CP As Object()
            Get
                Return CapabilityCp
            End Get
            Set(value As Object())
                CapabilityCp = value
            End Set
        End Property

        ''' <summary>MeanFactorF1 under the name the chart builders use.</summary>
        Public Property f1mc As Double
            Get
                Return MeanFactorF1
            End Get
            Set(value As Double)
                MeanFactorF1 = value
            End Set
        End Property

        ''' <summary>MeanFactorD3 under the name the chart builders use.</summary>
        Public Property d3mc As Double
            Get
                Return MeanFactorD3
            End Get
            Set(value As Double)
                MeanFactorD3 = value
            End Set
        End Property
    End Structure

End Module
End Namespace
