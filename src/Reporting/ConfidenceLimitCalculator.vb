' Holds the private per-instance state of a partial class: panel and section indexes, page and
' title text, scatter plot inputs, layout sizes in integers, analysis records and rows, and
' legend, axis and caption text. Every other part of the class reads and writes these fields.
Imports RENLEVO.VbUtil
Imports RENLEVO.MatUtil
Imports System.Math
Imports System.Drawing.Drawing2D
Imports Extreme.Statistics
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.Distributions
Imports RENLEVO.Linear
Imports Extreme.Statistics.Graphs
Imports RENLEVO.DCurves
Imports RENLEVO.DSTemplates
Imports RENLEVO.NCSSgshape
Imports RENLEVO.ClassExtensions

Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator
        ''' <summary>
        ''' Dim at class level makes each field Private, so these fields are visible inside this
        ''' class and its other partial parts but not outside it.
        ''' </summary>
        Dim PanelIndex As Integer
        Dim SectionIndex As Integer
        Dim _panelForm As ZENDEZO.PanelFrm
        Dim _pageNumber As Integer
        Dim _reportTitle As String
        ''' <summary>
        ''' Arrays declared without bounds, like this one, are Nothing until assigned or sized with
        ''' ReDim, so indexing one first throws a NullReferenceException.
        ''' </summary>
        Dim _factorIndexes() As Integer
        Dim _factorLabels() As String
        Dim _isPrinting As Boolean
        Dim _writer As Reporting2.HeType
        Dim _startRow As Integer
        Dim _endRow As Integer
        Dim _scatterInputA As Reporting2.ScatPlotInType
        Dim _scatterInputB As Reporting2.ScatPlotInType
        Dim _scatterInputC As Reporting2.ScatPlotInType
        Dim _scatterInputD As Reporting2.ScatPlotInType
        Dim _scatterInputE As Reporting2.ScatPlotInType
        Dim _valueColumn As Integer
        Dim _labelColumn As Integer
        Dim _plotWidth As Integer
        Dim _columnIndex As Integer
        Dim _marginLeft As Integer
        Dim _marginTop As Integer
        Dim _axisSpacing As Integer
        Dim _gridDivisions As Integer
        Dim _tickCount As Integer
        Dim _options As MetaDataModel.AnalysisInput
        Dim _sampleRecords() As MetaDataModel.ItemRecord
        Dim _rows() As MetaDataModel.RowItem
        Dim _groupCount As Integer
        Dim _panelObjects() As Reporting2.PanelObjType
        Dim _objectCount As Integer
        Dim _forestSubType As ZENDEZO.Enums._ForestSubType
        Dim _forestLevel As Integer
        Dim _forestValues() As Double
        Dim _columnHeaders() As String
        Dim _rowHeaders() As String
        ''' <summary>
        ''' VB gives the upper bound, not the count, so _rulers(3) holds four elements, indexes 0
        ''' through 3, each created with the type's default value.
        ''' </summary>
        Dim _rulers(3) As Reporting2.RulerType
        Dim _panelObjectIndex As Integer
        Dim _sectionCount As Integer
        ''' <summary>
        ''' _sections(1) starts with two elements, indexes 0 and 1; adding more needs ReDim Preserve
        ''' to keep the existing entries.
        ''' </summary>
        Dim _sections(1) As Reporting2.SectionListType
        Dim _sectionOrder() As Integer
        Dim _scatterPlots() As LegendStructures.ScatterPlotType
        Dim _legendText As String
        Dim _scatterBuilder As Reporting2.ScatPlotMakeType
        Dim _headerState As Integer
        Dim _plotStyle As Reporting2.AxisInfo
        Dim _captionText As String
        Dim _factorLabel As String
        Dim _xAxisTitle As String
        Dim _yAxisTitle As String
        Dim _sourceNote As String
        Dim _exportPath As String
        Dim _cachedContext As Object
        Dim _factors() As Factors.FactorType
        Dim _factorNote As String
        Dim _factorWeights() As Double
        Dim _formulaText As String
        Dim _scaleFactor As Double
        Dim _outputFormat As String
    End Class
End Namespace
