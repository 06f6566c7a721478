' Declares the per-instance state of NonlinearFitter2: integer counters and indexes, doubles,
' format and label strings, numeric arrays, and references to types from RegressionModule,
' Reporting2, MatrixPrintHelpers, LegendStructures, Values and ZENDEZO. Every member of the class
' can read and overwrite these fields, so their values persist between calls on one instance and
' change only when code assigns them. Value fields start at zero and String or Object fields at
' Nothing. Arrays declared without a bound also stay Nothing until they are sized with ReDim or
' assigned.
Namespace Reporting
    Friend NotInheritable Partial Class NonlinearFitter2
        Private TriangularSize As Integer
        Private GradientRatio As Double
        Private SavedParam As Double
        Private YLabels() As String
        Private ParamLabels() As String
        Private _rowCount As Integer
        Private MaxIndex As Integer
        Private Fit As RegressionModule.CFitType
        ''' <summary>
        ''' Typed as Object, so it can hold a reference of any type, and any value type stored in it
        ''' is boxed.
        ''' </summary>
        Private ReportCells As Object
        Private ConfidenceLabel As String
        Private HalfWidth As Double
        Private StalledParamCount As Integer
        ''' <summary>
        ''' A two-dimensional array with no bounds yet, so any indexing before it is sized fails on
        ''' a null reference.
        ''' </summary>
        Private SpareMatrix2(,) As Double
        Private SpareText4 As String
        Private TermSuffix As String
        Private OutputMode As Integer
        Private LastDataRow As Integer
        Private OutputHeader As String
        Private ParamStep As Double
        Private DegreesOfFreedom As Double
        Private YFormat As String
        Private XFormat As String
        Private ValueFormat As String
        Private GradientFormat As String
        Private RatioFormat As String
        Private ResidualFormat As String
        Private SpareText3 As String
        Private AlphaFormat As String
        Private WaveFormat As String
        Private PeriodFormat As String
        Private SumSquaresFormat As String
        Private DfFormat As String
        Private StartBeta() As Double
        Private FuncData() As RegressionModule.FuncDataType
        Private SpareInt3 As Integer
        Private ErrorMessage As String
        Private PrepareErrorCode As Integer
        Private OwnerPanel As ZENDEZO.PanelFrm
        ''' <summary>
        ''' A VB array bound gives the upper index, so this allocates 19 slots indexed 0 through 18
        ''' when the instance is created, each one Nothing.
        ''' </summary>
        Private TermNames(18) As String
        Private DirectionalDerivative As Double
        Private SpareInt5 As Integer
        Private ReportSession As Reporting2.HeType
        Private ParamIndex As Integer
        Private NextParamIndex As Integer
        Private BetaBeforeStep As Double
        Private SpareInt6 As Integer
        Private SpareInt7 As Integer
        Private SpareInt8 As Integer
        Private BackSubIndex As Integer
        Private RowIndex As Integer
        Private ColIndex As Integer
        Private SpareInt9 As Integer
        Private SpareInt10 As Integer
        Private SpareInt11 As Integer
        Private SpareInt12 As Integer
        Private IterationCount As Integer
        Private OuterIndex As Integer
        Private PrevIndex As Integer
        Private FixedIndex As Integer
        Private WorkVector() As Double
        Private InnerIndex As Integer
        Private LowerIndex As Integer
        Private PivotIndex As Integer
        Private SpareInt45 As Integer
        Private LoopIndex As Integer
        Private TriangleIndex As Integer
        Private DiagIndex As Integer
        Private Lambda As Double
        Private LambdaFactorUp As Double
        Private LambdaFactorDown As Double
        Private LowerLimit As Double
        Private SpareInt13 As Integer
        Private ItemLastRow As Integer
        Private LogScaleB As Double
        Private LogScaleA As Double
        Private LowerBounds() As Double
        Private SpareInt15 As Integer
        Private ParamBound As Integer
        Private MaxIterations As Integer
        Private ResultText As String
        Private ReportValue As Double
        Private XMissing As Integer
        Private ModelSumSquares As Double
        Private FilledRowCount As Integer
        Private PrintStyle As MatrixPrintHelpers.MatPrintType
        Private ValidObsCount As Integer
        Private DiagonalFloor As Double
        Private ResultCount As Integer
        Private DerivPercent As Integer
        Private BetaText As String
        Private ValidCount As Integer
        ''' <summary>
        ''' The explicit 0 matches the default an Integer field already has, and the initializer
        ''' runs each time an instance is constructed.
        ''' </summary>
        Private ParamTotal As Integer = 0
        Private SpareInt19 As Integer
        Private ValueItemCount As Integer
        Private ParamCount As Integer
        Private DimensionCount As Integer
        Private PanelObjects() As Reporting2.PanelObjType
        Private SpareIndexArray2() As Integer
        Private MachinePrecision As Double
        Private SpareVector1() As Double
        Private SpareInt21 As Integer
        Private PowerIndex As Integer
        Private SpareValue17 As Double
        Private ObsValue As Double
        Private ObsWeight As Double
        Private ObsWeights() As Double
        Private Residual As Double
        Private ObsValues() As Double
        Private LastObsValue As Double
        Private ObsLoopIndex As Integer
        Private RowNo As Integer
        Private ProcStrings() As String
        ''' <summary>
        ''' Allocated with 11 elements, indexes 0 through 10, when the instance is constructed.
        ''' </summary>
        Private RulerItems(10) As Reporting2.RulerType
        Private SolverScale As Double
        Private ScaledTerm As Double
        Private AbsDenominator As Double
        Private AbsDifference As Double
        Private SpareInt23 As Integer
        Private PredictionStdErr As Double
        Private SpareInt24 As Integer
        ''' <summary>
        ''' Allocated with two elements, indexes 0 and 1.
        ''' </summary>
        Private SectionItems(1) As Reporting2.SectionListType
        ''' <summary>
        ''' These display switches are Integers rather than Booleans, so they can hold any integer
        ''' value, and all of them start at 0.
        ''' </summary>
        Private ShowSectionReport As Integer
        Private ShowFitPlot As Integer
        Private ShowTransformedFitPlot As Integer
        Private PrintMode As Integer
        Private ShowResidualProbPlot As Integer
        Private ShowTransformedResidualProbPlot As Integer
        Private ShowResidualPlot As Integer
        Private ShowTransformedResidualPlot As Integer
        Private ShowObservedTable As Integer
        Private ShowXValuesTable As Integer
        Private ShowParameterTable As Integer
        Private ShowWaveComponents As Integer
        Private ShowSummaryStatistics As Integer
        Private ShowSummary As Integer
        Private StepSize As Double
        Private ScatterItems() As LegendStructures.ScatterPlotType
        Private SpareText5 As String
        Private ScatterMaker As Reporting2.ScatPlotMakeType
        Private NormalMatrix() As Double
        Private Derivatives() As Double
        Private StepLength As Double
        Private MaxStepLength As Double
        Private ObsSkipped As Integer
        Private ObsCountReal As Double
        Private CurrentObs As Double
        Private SearchDirection() As Double
        Private ResidualDelta As Double
        Private HeadersWritten As Integer
        Private BaseSumSquares As Double
        Private ScaleKind As Reporting2.AxisInfo
        Private ConfInterval As Double
        Private UpperLimit As Double
        Private UpperValues() As Double
        Private VarianceFactor As Double
        Private SpareInt39 As Integer
        Private SpareIndexArray1() As Integer
        Private ValueItems() As Values.ValueType
        ''' <summary>
        ''' Holds five strings, indexes 0 through 4, each Nothing until assigned.
        ''' </summary>
        Private SpareTextArray2(4) As String
        Private StdErrors() As Double
        Private ObsX As Double
        Private Denominator As Double
        Private SpareValue5 As Double
        Private Numerator As Double
        Private SpareObjects1() As Object
        Private SpareObjects2() As Object
        ''' <summary>
        ''' A two-dimensional array that is Nothing until it is dimensioned, like SpareMatrix2.
        ''' </summary>
        Private XPowers(,) As Double
        Private RawX() As Double
        Private TransformedX() As Double
        Private PowerOfX As Double
        Private RowValues() As Double
        Private SpareValue8 As Double
        Private XVarNumber As Integer
        Private SpareInt42 As Integer
        Private CurrentY As Double
        Private SpareValue9 As Double
        Private BaseEstimate As Double
        Private SpareValue11 As Double
        Private SpareObjects3() As Object
        Private RawY() As Double
        Private ObservedY As Double
        Private SumTransformedY As Double
        Private TransformedY() As Double
        Private SpareValue14 As Double
        Private YVarNumber As Integer
        Private SavedYVar As Integer
        Private Estimate As Double
        Private CurrentTerm As String
    End Class
End Namespace
