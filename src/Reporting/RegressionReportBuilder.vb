' Holds the private state of each RegressionReportBuilder instance: counters, indexes, sums, a
' matrix, label and message arrays, format strings, plot inputs and model results for a regression
' report. Nothing here runs any logic. Every field starts at its type's default until some member
' assigns it. Option Strict Off lets members typed Object, such as _spareObject, _rowValues,
' _cellValues and _pendingCells, be late-bound and implicitly converted without explicit casts.
Option Strict Off

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Nevron.Chart
Imports Microsoft.Win32

Namespace Reporting
Partial Friend NotInheritable Class RegressionReportBuilder

#Region "Classwide Variables common all parts"
    ''' <summary>
    ''' Under Option Strict Off, member calls on this Object field are resolved at run time, so a
    ''' missing member fails only when the call executes.
    ''' </summary>
    Private _spareObject As Object
    Private _zeroValue As Integer
    Private _significanceMark As String
    Private _pendingSectionCount As Integer
    Private _lineCounter As Integer

    ''' <summary>
    ''' Both Doubles are declared in one statement and hold 0 until assigned.
    ''' </summary>
    Private _lastRowValue, _errorDegrees As Double
    ''' <summary>
    ''' Two-dimensional array that stays Nothing until it is allocated, so indexing it earlier
    ''' throws a NullReferenceException.
    ''' </summary>
    Private _dfBetasMatrix As Double(,)

    Private _pValueAlpha As Double
    Private _panelForm As ZENDEZO.PanelFrm

    Private _valueCell As Values.ValueType
    Private _scratchDouble As Double

    ''' <summary>
    ''' Like every array field here, this is Nothing until assigned, so reading Length or looping
    ''' over it before then throws.
    ''' </summary>
    Private _sectionIndexes As Integer()
    Private _reportTable As Reporting2.HeType

    Private _columnIndexes As Integer()
    Private _reportTitle As String

    Private _currentIndex As Integer
    Private _variableIndex As Integer
    Private _leftPlotInput As Reporting2.ScatPlotInType
    Private _rightPlotInput As Reporting2.ScatPlotInType

    Private _firstCount, _rowIndex, _secondCount As Integer
    Private _currentRowUsed, _printedRowCount As Integer
    Private _residualLagWindow As Double()
    Private _modelResults As PlotStructures.MRType
    Private _betaSummaryText As String
    Private _modelSubResults As LogLinearModels.MRSubMDLType
    Private _matrixPrinter As MatrixPrintHelpers.MatPrintType

    Private _sectionCountFirst As Integer
    Private _sectionCountSecond As Integer
    Private _sectionCountThird As Integer
    Private _sectionCountFourth As Integer
    Private _sectionCountFifth As Integer
    Private _sectionCountSixth As Integer
    Private _lagCount As Integer
    Private _maxLag As Integer
    Private _panelObjects As Reporting2.PanelObjType()
    ''' <summary>
    ''' All three strings start as Nothing, so calling a String method on one before assignment
    ''' throws.
    ''' </summary>
    Private _formatStringA, _formatStringB, _formatStringC As String
    Private _mlObservations As AnalysisModels.MLObsType
    Private _rowValues As Object()
    Private _currentStat As AnalysisModels.ObservationRow
    Private _previousStat As AnalysisModels.ObservationRow

    Private _regressionData As Constants.RegressionType
    Private _previousResidual, _previousPredicted As Double
    Private _labelsA() As String
    Private _labelsB() As String
    Private _messageTable() As String

    Private _outputMode As Integer
    Private _rulers() As Reporting2.RulerType

    Private _rankIndexes() As Integer
    Private _sumSquaresLevel As Double
    Private _sumSquaresResidual As Double
    Private _sumSquaresLevelTwo As Double

    Private _sectionStyle As Integer
    Private _sectionLists As Reporting2.SectionListType()
    Private _sumSquaresDeltaA As Double
    Private _sumSquaresDeltaB As Double
    Private _sumSquaresDeltaC As Double


    Private _scatterPlots As LegendStructures.ScatterPlotType()
    Private _plotCount As Integer
    Private _textLine As LegendStructures.TextLineStructure
    Private _tableRowStyle As Reporting2.AxisInfo

    Private _stepCaption As String
    ''' <summary>
    ''' Typed Object, so it can hold a boxed number or a string and is converted implicitly when
    ''' assigned to a typed variable.
    ''' </summary>
    Private _durbinWatsonText As Object
    Private _pageIndex As Integer

    Private _sectionLabelsFirst() As String
    Private _sectionLabelsSecond() As String
    Private _sectionLabelsThird() As String
    Private _sectionLabelsFourth() As String
    Private _sectionLabelsFifth() As String
    Private _sectionLabelsSixth() As String
    Private _cellValues As Object()

    Private _lastCaption As String
    Private _pendingCells As Object()
    Private _footerText As String
    Private _lineIndex As Integer
    Private _secondValueCell As Values.ValueType

#End Region


End Class
End Namespace
