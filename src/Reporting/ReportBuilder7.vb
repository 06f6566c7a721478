' Holds the private state of a sealed, assembly-scoped report builder: factor lists, value cells,
' legend symbols, rose and bin tables, group records, layout sizes and metafile names. Only fields
' are declared, so the order in which they are set or read does not appear here. Arrays declared
' without bounds stay Nothing until assigned or resized with ReDim, while the fixed-size arrays
' are allocated with each instance. Integer fields start at 0, and String and Object fields start
' as Nothing.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7


        ''' <summary>
        ''' Visual Basic names ignore case, but the leading underscore keeps this field separate
        ''' from Factors, which has the same element type.
        ''' </summary>
        Private _factors() As Reporting.Factors.FactorType
        Private _padding As Integer
        Private ReportMode As Integer
        Private _valueFormat As String
        Private _probFormat As String
        Private _pageWidth As Integer
        ''' <summary>
        ''' Typed as Object, so member access on it is late-bound and resolved at run time.
        ''' </summary>
        Private ParseContext As Object
        Private _currentCell As Reporting.Values.ValueType
        Private _sourceName As String
        Private OwnerPanel As ZENDEZO.PanelFrm
        ''' <summary>
        ''' Distinct from GroupIndex because of the underscore, even though the two names otherwise
        ''' match apart from case.
        ''' </summary>
        Private _groupIndex As Integer
        Private OuterGroup As Integer
        Private InnerGroup As Integer
        Private RowCounter As Integer
        Private GroupIndex As Integer
        Private _symbols() As LegendStructures.SymType
        ''' <summary>
        ''' Distinct from _dataPoints, which holds the same DataPoint type.
        ''' </summary>
        Private _dataPoints2() As AnalysisModels.DataPoint
        Private RoseSettings As AnalysisModels.RoseType
        ''' <summary>
        ''' Two-dimensional and untyped, so each cell can hold a value of any kind; it needs a ReDim
        ''' before indexing.
        ''' </summary>
        Private _cellGrid(,) As Object
        Private GroupRecords() As Reporting.Reporting2.GroupRecord
        Private _label As String
        Private _selectedRegion As Reporting.Reporting2.GroupRecord
        Private _tableWidth As Integer
        Private _legendSymbols() As LegendStructures.SymType
        Private ParsedValue As Object
        Private Factors() As Reporting.Factors.FactorType
        Private _breakParameters As Reporting.Reporting2.BreakParmType
        Private _defaultValue As Reporting.Values.ValueType
        Private SortedData() As Reporting.AnalysisModels.RoseDataType
        ''' <summary>
        ''' One of four two-dimensional RoseDataType tables, together with _binCounts, _binTable and
        ''' _binGrid, each sized separately.
        ''' </summary>
        Private _binMatrix(,) As Reporting.AnalysisModels.RoseDataType
        Private _binCounts(,) As Reporting.AnalysisModels.RoseDataType
        Private _reportBuffer As Reporting.Reporting2.HeType
        Private _headerHeight As Integer
        Private _footerHeight As Integer
        Private PairCount As Integer
        Private DataIndex As Integer
        Private SelectedCount As Integer
        Private LabelSet As LegendStructures.LabelSubstitutesType
        Private _labelCount As Integer
        Private _labelText As String
        Private _lineWidth As Integer
        Private _sectionCount As Integer
        Private MetaFileCount As Integer
        Private SecondMetaFileCount As Integer
        Private _maxSections As Integer
        Private PanelObjects() As Reporting.Reporting2.PanelObjType
        Private _rowValues() As Object
        Private ProcessStep As Integer
        Private DefaultLimit As Integer
        Private _anchorValue As Object
        Private _lastValue As Object
        Private _dataPoints() As Reporting.AnalysisModels.DataPoint
        ''' <summary>
        ''' Holds the same RoseType as RoseSettings but is a separate copy of the state.
        ''' </summary>
        Private _settings As Reporting.AnalysisModels.RoseType
        Private SecondPlotIndex As Integer
        Private FirstPlotIndex As Integer
        Private OutputPlotIndex As Integer
        Private PrimaryPlotIndex As Integer
        Private _totalRows As Integer
        Private _headings() As String
        Private Cells(,) As Reporting.AnalysisModels.CellValue
        ''' <summary>
        ''' The bound of 10 gives eleven rulers, indexed 0 through 10, allocated when the object is
        ''' created.
        ''' </summary>
        Private _rulers(10) As Reporting.Reporting2.RulerType
        Private _axisValue As Reporting.Values.ValueType
        Private _axisCount As Integer
        ''' <summary>
        ''' The bound of 1 gives two section entries, at indices 0 and 1.
        ''' </summary>
        Private _sections(1) As Reporting.Reporting2.SectionListType
        Private _font As Reporting.LegendStructures.FontType
        Private ScatterPlots() As Reporting.LegendStructures.ScatterPlotType
        Private _scatterSubstitutes As Reporting.LegendStructures.SPSubsType
        Private _pendingObject As Object
        Private _scaleFactor As Integer
        Private _firstPass As Integer
        Private AxisSettings As Reporting.Reporting2.AxisInfo
        Private GroupValue As Integer
        Private GroupVarNo As Integer
        Private GroupVarIndex As Integer
        Private _bottomPadding As Integer
        Private _varInfo As Reporting.AppEnums.VarInfoType
        ''' <summary>
        ''' The bound of 4 gives five name slots, at indices 0 through 4, each Nothing until set;
        ''' MetaFileCount sits beside it.
        ''' </summary>
        Private MetaFileNames(4) As String
        Private _footerText As String
        ''' <summary>
        ''' Same five-slot layout as MetaFileNames, paired with SecondMetaFileCount.
        ''' </summary>
        Private SecondMetaFileNames(4) As String
        Private _scaleValue As Double
        Private _cachedValue As Object
        Private _fallbackValue As Reporting.Values.ValueType
        Private _subtitle As String
        Private InputData() As Reporting.AnalysisModels.RoseDataType
        ''' <summary>
        ''' Two-dimensional Double array; every element is 0.0 right after a ReDim.
        ''' </summary>
        Private _weightMatrix(,) As Double
        Private _selectedBin As Reporting.AnalysisModels.RoseDataType
        Private _binTable(,) As Reporting.AnalysisModels.RoseDataType
        Private _binGrid(,) As Reporting.AnalysisModels.RoseDataType
        Private _groupCount As Integer
        Private _tag As Object
        Private _source As Object
        Private VariableInfo As Reporting.Values.ValueType
End Class
End Namespace
