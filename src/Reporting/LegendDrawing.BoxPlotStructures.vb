' Builds and copies the settings of a box or violin plot. Serialize flattens a BoxPlotStructure
' into one positional string: every field is joined by the same separator, with no field names, so
' each value is identified only by its place in the sequence. Two of the counts written near the
' start, NumLines and NumOrder, decide how many Line and Order entries appear further on.
' Serialize also changes its own instance: it sets Version, ErrBar.CurrentVersion and entries of
' Order before writing them. The other structures hold input data, per-side box settings,
' error-bar settings and density settings, and each gets its own copy through Clone.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread

Imports ZENDEZO.Enums
Namespace Reporting
Partial Module LegendDrawing
  Partial Public Structure BoxPlotStructure
    Implements ICloneable
    '********************** Serialize BoxPlotString *****************************
    Friend Function Serialize() As String
      'Get complete BoxPlot structure as string
      Dim OutString As String
      ' The separator comes from a global setting and is placed between every top-level field,
      ' including between whole nested Serialize outputs.
      Dim D As String
      Dim I, J As Integer
      I = Nothing
      D = GlobalSettings.LocalizedTextTwentyThree
      ' Version is assigned on the structure itself before being written, so the first field is
      ' always 1 whatever Version held before, and the instance keeps that value afterwards.
      Version = 1
      OutString = Version.ToString
      OutString = OutString & D & NumFactors.ToString
      ' Formtype is written as its integer value rather than its name, so the field holds a
      ' number.
      OutString = OutString & D & CInt(Formtype).ToString
      OutString = OutString & D & NumItems.ToString
      OutString = OutString & D & NumLines.ToString
      OutString = OutString & D & NumOrder.ToString
      OutString = OutString & D & NumSyms.ToString
      OutString = OutString & D & NumSymRefs.ToString
      ' The axes are written in the order 2, 3, 0, 1 rather than by index, and that order is part
      ' of the string layout.
      OutString = OutString & D & Axis(2).Serialize 'Group
      OutString = OutString & D & Axis(3).Serialize 'Subgroup
      OutString = OutString & D & Axis(0).Serialize 'Y-axis
      OutString = OutString & D & Axis(1).Serialize 'X-axis (NA)
      ' Per-side settings are always written as a pair, side 0 then side 1, so Box.Side must
      ' already hold indexes 0 and 1 here. If Side is Nothing or shorter, the call fails.
      OutString = OutString & D & Box.Side(0).BorderLine.Serialize
      OutString = OutString & D & Box.Side(1).BorderLine.Serialize
      OutString = OutString & D & Box.Serialize
      OutString = OutString & D & Box.Side(0).BoxFill.Serialize
      OutString = OutString & D & Box.Side(1).BoxFill.Serialize
      OutString = OutString & D & GapGroup.ToString
      OutString = OutString & D & GapSubgroup.ToString
      OutString = OutString & D & GapAddedPlots.ToString
      OutString = OutString & D & OverlayAddedPlots.ToString
      OutString = OutString & D & DataLabel.Serialize
      OutString = OutString & D & DataLabelPosition.ToString
      OutString = OutString & D & Box.Side(0).Crossbar.Serialize
      OutString = OutString & D & Box.Side(1).Crossbar.Serialize
      OutString = OutString & D & Box.Side(0).CrossbarTick.ToString
      OutString = OutString & D & Box.Side(1).CrossbarTick.ToString
      OutString = OutString & D & Box.Side(0).CrossbarPct.ToString
      OutString = OutString & D & Box.Side(1).CrossbarPct.ToString
      ' Lines are written from index 1, so Line(0) is never included. With NumLines = 3 the fields
      ' are Line(1), Line(2) and Line(3); with NumLines = 0 or less, no Line field appears at all,
      ' and the earlier NumLines field tells how many follow.
      For I = 1 To NumLines 'Active Lines (Means)
        OutString = OutString & D & Line(I).Serialize
      Next
      OutString = OutString & D & Box.Side(0).Whisker.Serialize
      OutString = OutString & D & Box.Side(1).Whisker.Serialize
      OutString = OutString & D & Box.Side(0).ConnectBetween.Serialize
      OutString = OutString & D & Box.Side(1).ConnectBetween.Serialize
      OutString = OutString & D & Box.Side(0).ConnectWithin.Serialize
      OutString = OutString & D & Box.Side(1).ConnectWithin.Serialize
      OutString = OutString & D & Box.ConnectBetween50.Serialize
      OutString = OutString & D & Box.ConnectWithin50.Serialize
      OutString = OutString & D & Box.ConnectBetweenMeans.Serialize
      OutString = OutString & D & Box.ConnectWithinMeans.Serialize
      OutString = OutString & D & GridLine1(0).Serialize
      OutString = OutString & D & GridLine1(1).Serialize
      OutString = OutString & D & GridLine2(0).Serialize
      OutString = OutString & D & GridLine2(1).Serialize
      OutString = OutString & D & Grid75.Serialize
      OutString = OutString & D & Grid50.Serialize
      OutString = OutString & D & Grid25.Serialize
      OutString = OutString & D & Labs.SerializeFourTitles
      OutString = OutString & D & Legend.ToFingerprint
      OutString = OutString & D & LegendBP.Serialize
      OutString = OutString & D & MedianLine.Serialize
      OutString = OutString & D & MedianSymbols.Serialize
      OutString = OutString & D & Meta.Serialize
      ' This merges the displayed sub-ordering back into the full Order array before Order is
      ' written. For example, with SubOrderIndexes = {4, 1}, SubOrder = {7, 2} and
      ' NumOrderDisplayed = 1, it sets Order(4) = 7 and Order(1) = 2. If this ran after the next
      ' loop, the string would carry the old Order values.
      For I = 0 To NumOrderDisplayed
        Order(SubOrderIndexes(I)) = SubOrder(I)
      Next I
      ' Unlike Line, Order is written from index 0, so NumOrder = 2 gives three fields: Order(0),
      ' Order(1) and Order(2).
      For I = 0 To NumOrder
        OutString = OutString & D & Order(I).ToString
      Next
      OutString = OutString & D & PlotData.ToDelimitedString
      OutString = OutString & D & PTile.Serialize
      OutString = OutString & D & Box.Side(0).OutlierMildSymbols.Serialize
      OutString = OutString & D & Box.Side(1).OutlierMildSymbols.Serialize
      OutString = OutString & D & Box.Side(0).OutlierSevereSymbols.Serialize
      OutString = OutString & D & Box.Side(1).OutlierSevereSymbols.Serialize
      OutString = OutString & D & DotPlot.Serialize
      OutString = OutString & D & ExtraSymbols.Serialize
      OutString = OutString & D & Xfactor.ToString
      OutString = OutString & D & Yfactor.ToString
      OutString = OutString & D & Ex.Serialize
      ' The density settings are written one field at a time, in this order. It differs from their
      ' declaration order: ShowDensity comes after PercentWidth.
      OutString = OutString & D & Density.Version.ToString
      OutString = OutString & D & Density.Active.ToString
      OutString = OutString & D & Density.NumCalcPoints.ToString
      OutString = OutString & D & Density.IntWidthMethod.ToString
      OutString = OutString & D & Density.IntWidthPctRange.ToString
      OutString = OutString & D & Density.SmoothMethod.ToString
      OutString = OutString & D & Density.Shape.ToString
      OutString = OutString & D & Density.PercentWidth.ToString
      OutString = OutString & D & Density.ShowDensity.ToString
      OutString = OutString & D & Density.ShowFill.ToString
      OutString = OutString & D & Density.ShowBorder.ToString
      OutString = OutString & D & Density.Border.Serialize
      OutString = OutString & D & Density.Fill.Serialize
      ' CurrentVersion is overwritten on this structure's ErrBar, so the version field written
      ' next is always 1.
      ErrBar.CurrentVersion = 1 'Add Version in BoxPlotString to include CILevel
      OutString = OutString & D & ErrBar.CurrentVersion.ToString
      OutString = OutString & D & ErrBar.Active.ToString
      OutString = OutString & D & ErrBar.LineDirection.ToString
      ' Multiplier is a Double appended without ToString, which works through the implicit
      ' conversion Option Strict Off allows. CILevel, PercentileLow and PercentileHigh below are
      ' appended the same way.
      OutString = OutString & D & ErrBar.Multiplier

      OutString = OutString & D & ErrBar.ErrorBarType.ToString
      OutString = OutString & D & ErrBar.PercentWidth.ToString
      OutString = OutString & D & ErrBar.CrossbarPercentWidth.ToString
      OutString = OutString & D & ErrBar.ShowBorder.ToString
      OutString = OutString & D & ErrBar.ShowCrossBar.ToString
      OutString = OutString & D & ErrBar.ShowErrorBar.ToString
      OutString = OutString & D & ErrBar.ShowFill.ToString
      OutString = OutString & D & ErrBar.ShowLine.ToString
      ' LineSource is written as its integer value through CInt.
      OutString = OutString & D & CInt(ErrBar.LineSource).ToString
      OutString = OutString & D & ErrBar.ShowSymbol.ToString
      OutString = OutString & D & ErrBar.Border.Serialize
      OutString = OutString & D & ErrBar.Fill.Serialize
      OutString = OutString & D & ErrBar.Line.Serialize
      OutString = OutString & D & ErrBar.Sym.Serialize
      OutString = OutString & D & HP.ToHistoParmsText
      ' The rest of the error-bar fields come after the HP text rather than with the earlier
      ' ErrBar block, so the error-bar settings are split around that field in the layout.
      OutString = OutString & D & ErrBar.CenterType.ToString
      OutString = OutString & D & ErrBar.ShowRawSymbol.ToString
      OutString = OutString & D & ErrBar.JitterRawData.ToString
      OutString = OutString & D & ErrBar.RawDataPercentJitter.ToString
      OutString = OutString & D & ErrBar.RawSym.Serialize
      OutString = OutString & D & ErrBar.ErrorBarTypeMedian.ToString
      OutString = OutString & D & ErrBar.CILevel
      OutString = OutString & D & ErrBar.PercentileLow
      OutString = OutString & D & ErrBar.PercentileHigh
      ' These three fields close the string; no separator follows the last one.
      OutString = OutString & D & OverlaySubgroups.ToString
      OutString = OutString & D & ReverseGroupAxisOrder.ToString
      OutString = OutString & D & ReverseSubGroupOrder.ToString
      Serialize = OutString
    End Function
  End Structure

  '************************* BoxPlotInStructure ***********************************
  <Serializable()> Public Structure BoxPlotInStructure
    Implements ICloneable
    ''' <summary>
    ''' Version, InString, SPL, XYData and YMinMax make up the input side of a box plot; only Clone
    ''' acts on them in this module.
    ''' </summary>
    Public Version As Integer
    Public InString As String
    Public SPL As SpInParmsType
    Public XYData() As PlotArrayType
    Public YMinMax As MinMaxType
    '************************************* Clone **************************************
    Friend Function Clone() As Object Implements ICloneable.Clone
      ' The copy is built field by field. SPL, each XYData element and YMinMax are taken from
      ' their own Clone results instead of being assigned directly.
      Dim TempBoxPlotInStructure As BoxPlotInStructure
      Dim I As Integer
      TempBoxPlotInStructure.Version = Version
      TempBoxPlotInStructure.InString = InString
      TempBoxPlotInStructure.SPL = CType(SPL.Clone, SpInParmsType)
      ' When XYData is Nothing, the copy's XYData also stays Nothing, because the ReDim is
      ' skipped.
      If XYData IsNot Nothing Then
        ' The copy gets the same upper bound. For an empty array the bound is -1, so ReDim gives
        ' an empty array and the loop body never runs.
        I = XYData.GetUpperBound(0)
        ReDim TempBoxPlotInStructure.XYData(I)
        For J As Integer = 0 To I
          TempBoxPlotInStructure.XYData(J) = CType(XYData(J).Clone, PlotArrayType)
        Next
      End If
      TempBoxPlotInStructure.YMinMax = CType(YMinMax.Clone, MinMaxType)
      ' The structure is returned boxed as Object, so callers convert it back with CType, as the
      ' Clone calls in this module do.
      Return TempBoxPlotInStructure
    End Function
  End Structure

  '********************* BoxPlotParmsHalfStructure ********************************
  <Serializable()> Public Structure BoxPlotParmsHalfStructure
    Implements ICloneable
    ''' <summary>
    ''' Side 0 and side 1 of a box plot each use one of these. Serialize writes BorderLine, BoxFill,
    ''' Crossbar, CrossbarTick, CrossbarPct, Whisker, the connect lines and both outlier symbol
    ''' groups from each side.
    ''' </summary>
    Public Version As Integer
    Public ShowBoxExtensions As Integer
    Public ShowBoxFill As Integer
    Public ShowBoxBorder As Integer
    Public ShowConnectWithin As Integer
    Public ShowConnectBetween As Integer
    Public ShowCrossbar As Integer
    Public ShowMildOutliers As Integer
    Public ShowSevereOutliers As Integer
    Public ShowWhisker As Integer
    Public SourceCrossbar As Integer
    Public SourceWhisker As Integer
    Public BorderLine As LineType
    Public BoxFill As FillGroupsStructure
    Public ConnectBetween As LineType
    Public ConnectWithin As LineType
    Public Crossbar As LineType
    Public CrossbarTick As Integer
    Public CrossbarPct As Integer
    Public OutlierMildSymbols As SymbolGroupsStructure
    Public OutlierSevereSymbols As SymbolGroupsStructure
    Public Whisker As LineType
    '************************** Clone *******************************************
    Friend Function Clone() As Object Implements ICloneable.Clone
      ' Integer fields are copied by value, and every LineType, FillGroupsStructure and
      ' SymbolGroupsStructure member is taken from its own Clone result.
      Dim TempBoxPlotParmsHalfStructure As BoxPlotParmsHalfStructure
      TempBoxPlotParmsHalfStructure.Version = Version
      TempBoxPlotParmsHalfStructure.ShowBoxExtensions = ShowBoxExtensions
      TempBoxPlotParmsHalfStructure.ShowBoxFill = ShowBoxFill
      TempBoxPlotParmsHalfStructure.ShowBoxBorder = ShowBoxBorder
      TempBoxPlotParmsHalfStructure.ShowConnectWithin = ShowConnectWithin
      TempBoxPlotParmsHalfStructure.ShowConnectBetween = ShowConnectBetween
      TempBoxPlotParmsHalfStructure.ShowCrossbar = ShowCrossbar
      TempBoxPlotParmsHalfStructure.ShowMildOutliers = ShowMildOutliers
      TempBoxPlotParmsHalfStructure.ShowSevereOutliers = ShowSevereOutliers
      TempBoxPlotParmsHalfStructure.ShowWhisker = ShowWhisker
      TempBoxPlotParmsHalfStructure.SourceCrossbar = SourceCrossbar
      TempBoxPlotParmsHalfStructure.SourceWhisker = SourceWhisker
      TempBoxPlotParmsHalfStructure.BorderLine = CType(BorderLine.Clone, LineType)
      TempBoxPlotParmsHalfStructure.BoxFill = CType(BoxFill.Clone, FillGroupsStructure)
      TempBoxPlotParmsHalfStructure.ConnectBetween = CType(ConnectBetween.Clone, LineType)
      TempBoxPlotParmsHalfStructure.ConnectWithin = CType(ConnectWithin.Clone, LineType)
      TempBoxPlotParmsHalfStructure.Crossbar = CType(Crossbar.Clone, LineType)
      TempBoxPlotParmsHalfStructure.CrossbarTick = CrossbarTick
      TempBoxPlotParmsHalfStructure.CrossbarPct = CrossbarPct
      TempBoxPlotParmsHalfStructure.OutlierMildSymbols = CType(OutlierMildSymbols.Clone, SymbolGroupsStructure)
      TempBoxPlotParmsHalfStructure.OutlierSevereSymbols = CType(OutlierSevereSymbols.Clone, SymbolGroupsStructure)
      TempBoxPlotParmsHalfStructure.Whisker = CType(Whisker.Clone, LineType)
      ' The result is returned by assigning to the function name, which boxes the structure as
      ' Object.
      Clone = TempBoxPlotParmsHalfStructure
    End Function
  End Structure

  '********************** BoxPlotParmsStructure ***********************************
  <Serializable()> Partial Public Structure BoxPlotParmsStructure
    Implements ICloneable
    Public Version As Integer
    Public ShowBoxPlot As Integer
    Public BoxWidth As Integer
    Public ConnectBetween50 As LineType
    Public ConnectWithin50 As LineType
    Public ConnectBetweenMeans As LineType
    Public ConnectWithinMeans As LineType
    Public FenceType As Integer
    Public Jitter As Integer
    Public PercentJitterWidth As Integer
    Public PercentWidth As Integer
    Public MultInnerFence As Double
    Public MultOuterFence As Double
    Public Notched As Integer
    Public NumSections As Integer
    Public PcntInnerFence As Double
    Public PcntOuterFence As Double
    Public ShowConnectBetween50 As Integer
    Public ShowConnectWithin50 As Integer
    Public ShowConnectBetweenMeans As Integer
    Public ShowConnectWithinMeans As Integer
    Public ShowDotPlot As Integer
    Public ShowMedianExtension As Integer
    Public ShowMedianLine As Integer
    Public ShowMedianSymbol As Integer
    ''' <summary>
    ''' Serialize reads Side(0) and Side(1), so an instance that is serialized needs at least two
    ''' elements here.
    ''' </summary>
    Public Side() As BoxPlotParmsHalfStructure
    Public SourceMedian As Integer
    Public GroupStart As Integer
    Public N As Integer
    Public NumGroups As Integer
    Public NumGroupsActive As Integer
    Public YMin As Double
    Public YMax As Double
    Public XMin As Double
    Public XMax As Double
    Public PercentileType As Integer
    Public Space As Integer
    '******************************** Clone *********************************************
    Friend Function Clone() As Object Implements ICloneable.Clone
      ' Apart from the four connect lines and the Side array, every field is a number and is
      ' copied by value.
      Dim TempBoxPlotParmsStructure As BoxPlotParmsStructure, I As Integer
      TempBoxPlotParmsStructure.Version = Version
      TempBoxPlotParmsStructure.ShowBoxPlot = ShowBoxPlot
      TempBoxPlotParmsStructure.BoxWidth = BoxWidth
      TempBoxPlotParmsStructure.ConnectBetween50 = CType(ConnectBetween50.Clone, LineType)
      TempBoxPlotParmsStructure.ConnectWithin50 = CType(ConnectWithin50.Clone, LineType)
      TempBoxPlotParmsStructure.ConnectBetweenMeans = CType(ConnectBetweenMeans.Clone, LineType)
      TempBoxPlotParmsStructure.ConnectWithinMeans = CType(ConnectWithinMeans.Clone, LineType)
      TempBoxPlotParmsStructure.FenceType = FenceType
      TempBoxPlotParmsStructure.Jitter = Jitter
      TempBoxPlotParmsStructure.PercentJitterWidth = PercentJitterWidth
      TempBoxPlotParmsStructure.PercentWidth = PercentWidth
      TempBoxPlotParmsStructure.MultInnerFence = MultInnerFence
      TempBoxPlotParmsStructure.MultOuterFence = MultOuterFence
      TempBoxPlotParmsStructure.Notched = Notched
      TempBoxPlotParmsStructure.NumSections = NumSections
      TempBoxPlotParmsStructure.PcntInnerFence = PcntInnerFence
      TempBoxPlotParmsStructure.PcntOuterFence = PcntOuterFence
      TempBoxPlotParmsStructure.ShowConnectBetween50 = ShowConnectBetween50
      TempBoxPlotParmsStructure.ShowConnectWithin50 = ShowConnectWithin50
      TempBoxPlotParmsStructure.ShowConnectBetweenMeans = ShowConnectBetweenMeans
      TempBoxPlotParmsStructure.ShowConnectWithinMeans = ShowConnectWithinMeans
      TempBoxPlotParmsStructure.ShowDotPlot = ShowDotPlot
      TempBoxPlotParmsStructure.ShowMedianExtension = ShowMedianExtension
      TempBoxPlotParmsStructure.ShowMedianLine = ShowMedianLine
      TempBoxPlotParmsStructure.ShowMedianSymbol = ShowMedianSymbol
      ' The Side array is rebuilt with the same upper bound, and each half comes from its own
      ' Clone. A Nothing Side stays Nothing, and an empty Side stays empty.
      If Side IsNot Nothing Then
        I = Side.GetUpperBound(0)
        ReDim TempBoxPlotParmsStructure.Side(I)
        For J As Integer = 0 To I
          TempBoxPlotParmsStructure.Side(J) = CType(Side(J).Clone, BoxPlotParmsHalfStructure)
        Next
      End If
      TempBoxPlotParmsStructure.SourceMedian = SourceMedian
      TempBoxPlotParmsStructure.GroupStart = GroupStart
      TempBoxPlotParmsStructure.N = N
      TempBoxPlotParmsStructure.NumGroups = NumGroups
      TempBoxPlotParmsStructure.NumGroupsActive = NumGroupsActive
      TempBoxPlotParmsStructure.YMin = YMin
      TempBoxPlotParmsStructure.YMax = YMax
      TempBoxPlotParmsStructure.XMin = XMin
      TempBoxPlotParmsStructure.XMax = XMax
      TempBoxPlotParmsStructure.PercentileType = PercentileType
      TempBoxPlotParmsStructure.Space = Space
      Clone = TempBoxPlotParmsStructure
    End Function
  End Structure

  ''' <summary>
  ''' The error bars of the groups of a box or violin plot: per group the center (Mean), SD, SE,
  ''' the low and high ends and whether each end is missing, with the settings that choose them.
  ''' </summary>
  <Serializable()> Public Structure ErrorBarStructure : Implements ICloneable
    ''' <summary>
    ''' Serialize sets CurrentVersion to 1 before writing it, so any earlier value is replaced on
    ''' the structure that owns this ErrBar.
    ''' </summary>
    Public CurrentVersion, Active As Integer
    Public ShowErrorBar As Integer
    Public CenterType, ErrorBarType, ErrorBarTypeMedian As Integer
    Public Multiplier, CILevel, PercentileLow, PercentileHigh As Double
    Public LineDirection, LineSource As Integer
    Public PercentWidth, CrossbarPercentWidth As Integer
    Public ShowBorder, ShowCrossBar, ShowFill, ShowSymbol, ShowRawSymbol As Integer
    ''' <summary>
    ''' ShowLine is the only Boolean among the Show flags, so ToString writes it as True or False,
    ''' while the others are written as integers.
    ''' </summary>
    Public ShowLine As Boolean
    Public JitterRawData, RawDataPercentJitter As Integer
    Public Line As LineType
    Public Border As LineType
    Public Fill As FillGroupsStructure
    Public Sym, RawSym As SymbolGroupsStructure
    ''' <summary>
    ''' These per-group arrays are not written by Serialize; only the settings fields above are part
    ''' of the string.
    ''' </summary>
    Public Mean(), SD(), SE(), ErrLow(), ErrHigh() As Double
    Public ErrLowMissing(), ErrHighMissing() As Boolean

    Public Function Clone() As Object Implements ICloneable.Clone
      ' Assigning Me copies every field in one step. After that, only the seven arrays get fresh
      ' copies, while Line, Border, Fill, Sym and RawSym keep whatever the plain structure copy
      ' gives them.
      Dim copy As ErrorBarStructure = Me
      ' A Nothing array stays Nothing in the copy. Otherwise Array.Clone gives a new array of the
      ' same length, so changing copy.Mean(0) does not change the original.
      If Mean IsNot Nothing Then copy.Mean = CType(Mean.Clone(), Double())
      If SD IsNot Nothing Then copy.SD = CType(SD.Clone(), Double())
      If SE IsNot Nothing Then copy.SE = CType(SE.Clone(), Double())
      If ErrLow IsNot Nothing Then copy.ErrLow = CType(ErrLow.Clone(), Double())
      If ErrHigh IsNot Nothing Then copy.ErrHigh = CType(ErrHigh.Clone(), Double())
      If ErrLowMissing IsNot Nothing Then copy.ErrLowMissing = CType(ErrLowMissing.Clone(), Boolean())
      If ErrHighMissing IsNot Nothing Then copy.ErrHighMissing = CType(ErrHighMissing.Clone(), Boolean())
      Return copy
    End Function
  End Structure

  ''' <summary>The settings of the density trace drawn for each group of a violin plot.</summary>
  <Serializable()> Public Structure DensityParmsStructure : Implements ICloneable
    ''' <summary>
    ''' Serialize writes these fields one by one in its own sequence, so reordering the declarations
    ''' here leaves the string unchanged, and changing that sequence does not touch these
    ''' declarations.
    ''' </summary>
    Public Version, Active As Integer
    Public ShowDensity As Integer
    Public NumCalcPoints As Integer
    Public IntWidthMethod As Integer
    Public IntWidthPctRange As Double
    Public SmoothMethod, Shape As Integer
    Public PercentWidth As Double
    Public ShowFill, ShowBorder As Integer
    Public Border As LineType
    Public Fill As FillGroupsStructure

    Public Function Clone() As Object Implements ICloneable.Clone
      ' Returning Me boxes a copy of the structure. Border and Fill come across as the plain
      ' structure copy gives them, without calling their own Clone.
      Return Me
    End Function
  End Structure
End Module
End Namespace
