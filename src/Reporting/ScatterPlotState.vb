' Holds the private working state of ScatterPlotState: graphics handles for a screen surface and a
' metafile, text and numeric scratch values, plot and legend structures, value records, factor
' lists and label tables. No field here has an initializer, so each starts at its type's default
' until assigned.
Imports System.Drawing.Imaging

Namespace Reporting

Partial Friend NotInheritable Class ScatterPlotState

#Region "Specific Data Declarations"
    '----------------------------------------------------------------------
    '   DATA DECLARATIONS FOR THIS PROCEDURE.
    '----------------------------------------------------------------------

    Private workObject1 As Object
    Private workObject2 As Object
    Private workObject3 As Object
    Private workObjects1() As Object
    Private workObjects2() As Object
    Private workObject5 As Object
    Private workObject6 As Object
    Private workObject7 As Object
    Private workObject8 As Object
    Private workObject9 As Object
    Private workObject10 As Object
    ''' <summary>
    ''' Graphics and Metafile wrap unmanaged GDI+ resources, so whatever assigns them must also
    ''' dispose them; all three start as Nothing.
    ''' </summary>
    Private screenGraphics As Graphics
    Private plotMetafile As Metafile
    Private metafileGraphics As Graphics
    Private workText1 As String
    Private workText2 As String
    Private workText3 As String
    Private workText4 As String
    Private workText5 As String
    ''' <summary>
    ''' Upper bound 4 gives five caption slots, indices 0 to 4, each Nothing until set.
    ''' </summary>
    Private captions(4) As String
    Private MessageTable() As String
    ''' <summary>
    ''' Integer work fields start at 0 and Double ones at 0.0, so a read before assignment yields
    ''' zero rather than an error.
    ''' </summary>
    Private workInt1 As Integer
    Private workInt2 As Integer
    Private workInt3 As Integer
    Private workInt4 As Integer
    Private workInt5 As Integer
    Private workInt6 As Integer
    Private workInt38 As Integer
    Private workInt7 As Integer
    Private workInt8 As Integer
    Private workInt9 As Integer
    Private workInt10 As Integer
    Private workInt11 As Integer
    Private workInt12 As Integer
    Private workInt13 As Integer
    Private workInt14 As Integer
    Private workInt15 As Integer
    Private workInt16 As Integer
    Private workInt17 As Integer
    Private workInt18 As Integer
    Private workInt19 As Integer
    Private workInt20 As Integer
    Private workInt21 As Integer
    Private workInt22 As Integer
    Private workInt24 As Integer
    Private workInt28 As Integer
    Private workInt29 As Integer
    ''' <summary>
    ''' Dynamic Integer arrays start as Nothing and need a ReDim before any element is used;
    ''' indexing one earlier raises NullReferenceException.
    ''' </summary>
    Private workInts1() As Integer
    Private workInts2() As Integer
    Private workDouble1 As Double
    Private workDouble2 As Double
    Private workDouble3 As Double
    Private workDouble4 As Double
    Private workDouble7 As Double
    Private workDouble8 As Double
    Private ChartOptions As Reporting2.HeType
    Private varInfo As AppEnums.VarInfoType
    Private factorList() As Factors.FactorType
    Private plotArray As LegendStructures.PlotArrayType
    Private mdPlotFormat As LegendStructures.MDPlotFtype
    Private plotSubs As LegendStructures.SPSubsType
    ''' <summary>
    ''' Upper bound 1 gives two section entries, indices 0 and 1.
    ''' </summary>
    Private sections(1) As Reporting2.SectionListType
    Private value1 As Values.ValueType
    Private value2 As Values.ValueType
    Private value3 As Values.ValueType
    Private value4 As Values.ValueType
    Private value6 As Values.ValueType
    Private value7 As Values.ValueType
    Private value8 As Values.ValueType
    Private value9 As Values.ValueType
    Private value10 As Values.ValueType
    Private value11 As Values.ValueType
    Private value12 As Values.ValueType
    Private value13 As Values.ValueType
    Private value14 As Values.ValueType
    Private value15 As Values.ValueType
    Private currentGroup As Reporting2.GroupRecord
    Private scatterPlot As LegendStructures.ScatterPlotType
    Private plotFont As LegendStructures.FontType
    Private axisLayout As Reporting2.AxisInfo
    Private workInt33 As Integer
    Private workInt39 As Integer
    Private workInt34 As Integer
    Private workInt35 As Integer
    Private workInts3() As Integer
    Private workInts4() As Integer
    Private loopIndex As Integer
    Private ShowNumLabel As Integer
    Private LabelSubs As Integer
    Private ShowPoint As Integer
    Private PointLabelColor As Integer
    Private LabelSubstitutes As LegendStructures.LabelSubstitutesType
    Private XVarName As String
    Private LabelXLen As Integer
    Private XVarLab() As String
    Private NumXVarLab As Integer
    Private AddLab As Double
    Private YAddLab As Double
    Private workDouble10 As Double
    Private workDouble11 As Double
    Private workDouble12 As Double
    Private workObject11 As Object
    ''' <summary>
    ''' Row and column factor arrays each hold two entries, indices 0 and 1.
    ''' </summary>
    Private rowFactors(1) As Factors.FactorType
    ''' <summary>
    ''' Two-dimensional label tables with no bounds yet; they remain Nothing until a ReDim sets both
    ''' dimensions.
    ''' </summary>
    Private labels(,) As Object
    Private labelsNull(,) As Object
    Private breakParm As Reporting2.BreakParmType
    Private workObject12 As Object
    Private columnFactors(1) As Factors.FactorType
    Private labels2(,) As Object
    Private breakParm2 As Reporting2.BreakParmType
    ''' <summary>
    ''' Starts as the value 0 of its enum until assigned.
    ''' </summary>
    Private yesNo As ZENDEZO.Enums._YesNo
    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Private flag1 As Boolean
    Private flag2 As Boolean

#End Region

End Class
End Namespace
