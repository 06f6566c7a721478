' Declares only the private per-instance fields of a partial, non-inheritable class, and with no
' initializers each field starts at its Visual Basic default (0 for Integer and Double, Nothing
' for String, Object and unsized arrays) until other code assigns it.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
    Partial Public NotInheritable Class CircularCorr
        ''' <summary>
        ''' Declared without bounds, so it stays Nothing until ReDim or an assignment gives it an
        ''' array; the same holds for every array field here except Rulers, Sections, MetaFileNames
        ''' and RoseMetaFileNames.
        ''' </summary>
        Private Factors As Reporting.Factors.FactorType()
        Private NoFlag As Integer
        Private ReserveCount As Integer
        Private NumberFormat As String
        Private DoubleFormat As String
        Private PlotMode As Integer
        ''' <summary>
        ''' Typed as Object, so member access through it is late-bound and value types stored in it
        ''' are boxed; this applies to every Object field in the class.
        ''' </summary>
        Private VariantCache As Object
        Private ValueStyle As Values.ValueType
        Private Title As String
        Private NotesPanel As PanelFrm
        Private GroupIndex As Integer
        Private ColumnCount As Integer
        Private RowCount As Integer
        Private ValueFlag As Integer
        Private CurrentGroup As Integer
        Private Symbols As LegendStructures.SymType()
        Private Points As AnalysisModels.DataPoint()
        Private RoseSettings As AnalysisModels.RoseType
        ''' <summary>
        ''' Two-dimensional with no bounds, so both dimensions are set when ReDim first sizes it,
        ''' and a later ReDim Preserve may change only the last dimension.
        ''' </summary>
        Private ObjectGrid As Object(,)
        Private GroupRecords As Reporting2.GroupRecord()
        Private SheetName As String
        Private ActiveGroup As Reporting2.GroupRecord
        Private Counter As Integer
        Private SymbolList As LegendStructures.SymType()
        Private GroupLabel As Object
        Private FactorList As Reporting.Factors.FactorType()
        Private BreakParams As Reporting2.BreakParmType
        Private ValueSettings As Values.ValueType
        Private RoseRows As AnalysisModels.RoseDataType()
        Private RoseGrid As AnalysisModels.RoseDataType(,)
        Private RoseMatrix As AnalysisModels.RoseDataType(,)
        Private ReportDoc As Reporting2.HeType
        Private CellWidth As Integer
        Private CellHeight As Integer
        Private LeftMargin As Integer
        Private RowLoopIndex As Integer
        Private GroupRowCount As Integer
        Private LabelSubstitutes As LegendStructures.LabelSubstitutesType
        Private PageCount As Integer
        Private FileTitle As String
        Private TopMargin As Integer
        Private FontSize As Integer
        Private MetaFileIndex As Integer
        Private MetaFileCounter As Integer
        Private ReportCount As Integer
        Private PanelObjects As Reporting2.PanelObjType()
        Private RowBuffer As Object()
        Private LabelFlag As Integer
        Private PlotLimit As Integer
        Private SpareValue As Object
        Private CachedValue As Object
        Private DataValues As AnalysisModels.DataPoint()
        Private PlotSettings As AnalysisModels.RoseType
        Private SecondaryIndex As Integer
        Private SecondaryVar As Integer
        Private PrimaryIndex As Integer
        Private PrimaryVarIndex As Integer
        Private StageCount As Integer
        Private LabelNames As String()
        Private Cells As AnalysisModels.CellValue(,)
        ''' <summary>
        ''' Visual Basic array bounds are upper bounds, so this holds 11 elements, indices 0 through
        ''' 10, each starting at the element type's default.
        ''' </summary>
        Private Rulers(10) As Reporting2.RulerType
        Private AxisSettings As Values.ValueType
        Private DataRowCount As Integer
        ''' <summary>
        ''' An upper bound of 1 gives two elements, indices 0 and 1.
        ''' </summary>
        Private Sections(1) As Reporting2.SectionListType
        Private FontSettings As LegendStructures.FontType
        Private ScatterPlots As LegendStructures.ScatterPlotType()
        Private SubstitutionSettings As LegendStructures.SPSubsType
        Private WorkingValue As Object
        Private ColumnOffset As Integer
        Private NeedHeader As Integer
        Private AxisInfo As Reporting2.AxisInfo
        Private RoundedValue As Integer
        Private VarValueInt As Integer
        Private GroupValueIndex As Integer
        Private ColorIndex As Integer
        Private VarInfo As AppEnums.VarInfoType
        ''' <summary>
        ''' Five strings, indices 0 through 4, each Nothing until set.
        ''' </summary>
        Private MetaFileNames(4) As String
        Private DefaultName As String
        ''' <summary>
        ''' Sized like MetaFileNames, with five elements indexed 0 to 4.
        ''' </summary>
        Private RoseMetaFileNames(4) As String
        Private Spacing As Double
        Private OutputObject As Object
        Private TitleSettings As Values.ValueType
        Private Caption As String
        Private RoseData As AnalysisModels.RoseDataType()
        ''' <summary>
        ''' Unsized, so calling GetLength or indexing before it is allocated throws a
        ''' NullReferenceException.
        ''' </summary>
        Private CorrelationMatrix As Double(,)
        Private RoseDataItem As AnalysisModels.RoseDataType
        Private RoseDataGrid As AnalysisModels.RoseDataType(,)
        Private RoseDataTable As AnalysisModels.RoseDataType(,)
        Private ColumnSpacing As Integer
        Private ScratchObject As Object
        Private ScratchValue As Object
        Private VarSettings As Values.ValueType
    End Class
End Namespace
