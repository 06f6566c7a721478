' Holds the class-level state for one part of a partial Friend class that cannot be inherited,
' with no methods in this part. The fields are counters and indices, Double statistics, strings,
' arrays and values of other declared types. Because the class is Partial, each field here is
' shared with all of the class's other parts. Dim at class level means Private, so only code
' inside the class can read or write them. None has an initializer, so each starts at its language
' default (0, Nothing or False) until code in the class assigns it.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

    ''' <summary>
    ''' Declared As Object, so any member access through it is late-bound, is resolved only at run
    ''' time, and needs Option Strict Off to compile.
    ''' </summary>
    Dim _sourceObject As Object
    Dim _alphaCellCount As Integer
    Dim _columnCount As Integer
    Dim _eigenIndex As Integer
    Dim _leverageCutoff3 As Double
    Dim DefaultInt As Integer
    Dim _seedValue As Integer
    Dim _titleText As String
    Dim _axisLabel As String
    Dim _gridLines As Integer
    Dim _tickCount As Integer
    Dim TermDf As Double
    Dim SampleCount As Double
    Dim _stepDf As Double
    Dim _termsLeft As Double
    ''' <summary>
    ''' This field is separate from _stepDf, which holds the numerator df of one step of the
    ''' sequential table.
    ''' </summary>
    Dim ErrorDf As Double
    Dim _withinDf As Double
    Dim _residualDf As Double
    ''' <summary>
    ''' A two-dimensional array declared without bounds stays Nothing until it is assigned or sized
    ''' with ReDim, so indexing it before then throws a NullReferenceException.
    ''' </summary>
    Dim _covarianceMatrix(,) As Double
    Dim _dffitsCutoff As Double
    Dim LayoutMode As Integer
    Dim PValue As Double
    Dim AdjustedR2 As Double
    Dim TermFRatio As Double
    ''' <summary>
    ''' Declared without WithEvents, so this class cannot attach Handles clauses to the panel's
    ''' events through this field.
    ''' </summary>
    Dim _panel As ZENDEZO.PanelFrm
    Dim _valueSetting As Values.ValueType
    Dim _minimumValue As Double
    ''' <summary>
    ''' Like every unbounded array field in this class, this stays Nothing until it is assigned, so
    ''' reading Length or UBound on it before then fails.
    ''' </summary>
    Dim _selectedIndices() As Integer
    Dim _leverageCutoff2 As Double
    Dim _reportState As Reporting2.HeType
    Dim _groupIndices() As Integer
    Dim _markerSize As Integer
    Dim _footerText As String
    Dim RowIndex As Integer
    Dim _loopIndex As Integer
    Dim TermFound As Integer
    Dim _testErrorCode As Integer
    Dim _inputPlot As Reporting2.ScatPlotInType
    Dim _outputPlot As Reporting2.ScatPlotInType
    Dim _colorIndex As Integer
    Dim _legendPosition As Integer
    Dim RowCount As Integer
    Dim DfIndex As Integer
    Dim RowIndex2 As Integer
    Dim _columnIndex As Integer
    Dim _dpi As Integer
    Dim _rowNumber As Integer
    Dim HeaderCount As Integer
    Dim _lagResiduals() As Double
    Dim _model As PlotStructures.MRType
    Dim ResultMatrix(,) As Double
    Dim MaxRatio As Double
    Dim _modelName As String
    Dim _subModel As LogLinearModels.MRSubMDLType
    Dim TermMeanSquare As Double
    Dim Table As MatrixPrintHelpers.MatPrintType
    Dim _sectionNumber As Integer
    Dim _pageRows As Integer
    Dim LineCount As Integer
    Dim FirstSectionCount As Integer
    Dim SecondSectionCount As Integer
    Dim _maxLag As Integer
    Dim _endColumn As Integer
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _headerText As String
    Dim _exportPath As String
    Dim _fileName As String
    Dim _observation As AnalysisModels.MLObsType
    Dim _stepF As Double
    Dim _stepFProb As Double
    Dim _remainingF As Double
    Dim _remainingFProb As Double
    Dim _rulerIndex As Integer
    Dim ContributionOmega As Double
    Dim _sortedIndices() As Integer
    Dim _captionText As String
    Dim _lastResidual As Double
    Dim _cutoffIndex As Integer
    Dim _barWidth As Integer
    Dim TermPercent As Double
    Dim _previousR2 As Double

    Dim _currentObservation As AnalysisModels.ObservationRow
    Dim _observationRangeB As AnalysisModels.ObservationRow
    Dim _regression As Constants.RegressionType
    Dim _meanSquare As Double
    Dim _previousResidual As Double
    Dim _r2Change As Double
    Dim _labelNames() As String
    Dim _seriesNames() As String
    Dim _stdError As Double
    Dim SectionTitles() As String
    Dim SectionMode As Integer
    Dim _rulers() As Reporting2.RulerType
    Dim _gridColumns As Integer
    Dim _rowOffsets() As Integer
    Dim _sumSquaredResiduals As Double
    Dim SectionIndex As Integer
    Dim _sectionLists() As Reporting2.SectionListType
    Dim _sumSquaredDiffs As Double
    Dim _scatterPlots() As LegendStructures.ScatterPlotType
    Dim _subtitleText As String
    Dim _scatterMaker As Reporting2.ScatPlotMakeType
    Dim TermSumSquares As Double
    Dim _borderWidth As Integer
    Dim _decompositionTotal As Double
    Dim EvidenceTotal As Double
    Dim CumulativePercent As Double
    Dim ColumnTitles() As String
    Dim _textLine As LegendStructures.TextLineStructure
    Dim _rowLabels() As String
    Dim RowTitles() As String
    Dim RowNames() As String
    Dim _plotStyle As Reporting2.AxisInfo
    Dim _currentLine As String
    Dim _clTypeText As String

    ''' <summary>
    ''' These three are typed As Object rather than String, so each can hold a number, a string or
    ''' Nothing. Any conversion to text happens at run time.
    ''' </summary>
    Dim _statText As Object
    Dim _probText As Object
    Dim _correlationLimitText As Object

    Dim _lineSpacing As Integer
    Dim _testDecision As Integer

    Dim FirstSectionLabels() As String
    Dim SecondSectionLabels() As String
    Dim _groupNames() As String
    ''' <summary>
    ''' After a ReDim, each element of this Object array starts as Nothing until it is assigned.
    ''' </summary>
    Dim _dataRows() As Object
    Dim _outputFormat As String
    Dim _parameterValues() As Object
    Dim _reportTitle As String
    Dim _revisionNumber As Integer

End Class
End Namespace
