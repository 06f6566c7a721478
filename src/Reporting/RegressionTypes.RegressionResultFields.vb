Namespace Reporting

Partial Module RegressionTypes

    Partial Public Structure LinRegType

        ''' <summary>The callers' name for NoIntercept.</summary>
        Public Property NoInt As Integer
            Get
                Return NoIntercept
            End Get
            Set(value As Integer)
                NoIntercept = value
            End Set
        End Property

        ''' <summary>The callers' name for SampleCount.</summary>
        Public Property N As Double
            Get
                Return SampleCount
            End Get
            Set(value As Double)
                SampleCount = value
            End Set
        End Property

        ''' <summary>The callers' name for VariableCount.</summary>
        Public Property NInV As Integer
            Get
                Return VariableCount
            End Get
            Set(value As Integer)
                VariableCount = value
            End Set
        End Property

        ''' <summary>The callers' name for ValueDescriptors.</summary>
        Public Property Vt As Values.ValueType()
            Get
                Return ValueDescriptors
            End Get
            Set(value As Values.ValueType())
                ValueDescriptors = value
            End Set
        End Property

        ''' <summary>The callers' name for XVariableIndex.</summary>
        Public Property XV As Integer
            Get
                Return XVariableIndex
            End Get
            Set(value As Integer)
                XVariableIndex = value
            End Set
        End Property

        ''' <summary>The callers' name for YVariableIndex.</summary>
        Public Property YV As Integer
            Get
                Return YVariableIndex
            End Get
            Set(value As Integer)
                YVariableIndex = value
            End Set
        End Property

        ''' <summary>The callers' name for FVariableIndex.</summary>
        Public Property F_V As Integer
            Get
                Return FVariableIndex
            End Get
            Set(value As Integer)
                FVariableIndex = value
            End Set
        End Property

        ''' <summary>The callers' name for WarningValue.</summary>
        Public Property Wv As Integer
            Get
                Return WarningValue
            End Get
            Set(value As Integer)
                WarningValue = value
            End Set
        End Property

        ''' <summary>The callers' name for WeightProbability.</summary>
        Public Property WP As Integer
            Get
                Return WeightProbability
            End Get
            Set(value As Integer)
                WeightProbability = value
            End Set
        End Property

        ''' <summary>The callers' name for FPointCount.</summary>
        Public Property FP As Integer
            Get
                Return FPointCount
            End Get
            Set(value As Integer)
                FPointCount = value
            End Set
        End Property

        ''' <summary>The callers' name for FormatX.</summary>
        Public Property FmtX As String
            Get
                Return FormatX
            End Get
            Set(value As String)
                FormatX = value
            End Set
        End Property

        ''' <summary>The callers' name for FormatY.</summary>
        Public Property FmtY As String
            Get
                Return FormatY
            End Get
            Set(value As String)
                FormatY = value
            End Set
        End Property

        ''' <summary>The callers' name for FormatStandardError.</summary>
        Public Property FmtSE As String
            Get
                Return FormatStandardError
            End Get
            Set(value As String)
                FormatStandardError = value
            End Set
        End Property

        ''' <summary>The callers' name for FormatStandardDeviation.</summary>
        Public Property FmtStd As String
            Get
                Return FormatStandardDeviation
            End Get
            Set(value As String)
                FormatStandardDeviation = value
            End Set
        End Property

        ''' <summary>The callers' name for DoubleFlag.</summary>
        Public Property Dbl As Integer
            Get
                Return DoubleFlag
            End Get
            Set(value As Integer)
                DoubleFlag = value
            End Set
        End Property

        ''' <summary>Sums of squares read by the PRESS statistic: element 4 is the total the PRESS R-squared divides by.</summary>
        Public AX() As Double

    End Structure

    Partial Structure LinearRegressionResult
        Public Totals() As Double
        Public XValues As Double
        Public YValues As Double
        Public Frequency As Double
        Public Weights As Double
        Public Residual As Double
        Public RStudent As Double
        Public LeverageValue As Double
        Public LeverageObject As Double
        Public XValue As Double
        Public YValue As Double
        Public Weight As Double
        Public Hat As Double
        Public Predicted As Double
        Public MeanLimits As Constants.ConLimitType
        Public IndividualLimits As Constants.ConLimitType
        Public StandardizedResidual As Double
        Public MeanBand As Constants.ConLimitType
        Public IndividualBand As Constants.ConLimitType
        Public CooksD As Double
        Public Dffits As Double
        Public Dfbetas() As Double
        Public CovRatio As Double
        Public InverseX As Double
        Public InverseXLimits As Constants.ConLimitType
        Public Sums() As Double
        Public X As Double
        Public Y As Double
        Public HatDiagonal As Double
        Public MeanInterval As Constants.ConLimitType
        Public PredictionInterval As Constants.ConLimitType
        Public StdResidual As Double
        Public ConfidenceBand As Constants.ConLimitType
        Public PredictionBand As Constants.ConLimitType
        Public PressResidual As Double
        Public InverseInterval As Constants.ConLimitType
        Public PredictionLimits As Constants.ConLimitType
        Public ResidualStdError As Double
        Public PredictedX As Double
        Public InverseLimits As Constants.ConLimitType
        Public InverseMeanLimits As Constants.ConLimitType
        Public BandLimits As Constants.ConLimitType
        Public _xValues As Double
        Public ResponseMatrix As Double
        Public ItemVariances As Double
        Public _cacheObject As Double
        Public _pendingValue As Double
        Public PredictedStdError As Double
        Public ExpectedValue As Double
        Public HalfNormalLimits As Constants.ConLimitType
        Public PredictedLimits As Constants.ConLimitType
        Public StudentLimits As Constants.ConLimitType
    End Structure

    Partial Structure DemingRegGroupType
        Public N As Double
        Public Y(,) As Double
        Public X(,) As Double
    End Structure

End Module

End Namespace
