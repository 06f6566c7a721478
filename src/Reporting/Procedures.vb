' These structures hold contour plot settings, their gradient legend and input data, and convert
' settings to and from delimited text and into independent copies. ContourPlotType.ParseFromString
' reads a fixed sequence of fields, where the lengths of the line and order runs come from counts
' read earlier in the same text. Serialize writes those fields in the same order, so the two
' methods must change together. The gradient legend travels as a single outer field built with a
' different separator setting, and its own LoadFromString falls back to defaults when that field
' splits into too few parts. The Clone methods copy arrays and call the nested structures' Clone,
' so the copy does not hold the source's array references.
Namespace Reporting
Partial Module ContourRenderer

' Type structures for reports

Partial Public Structure ContourPlotType
   Friend Sub ParseFromString(LineTemp As String)
      ' TSA starts as a one-element array holding a string-table entry and is handed to
      ' SplitByString, whose return value N is the part count tested below.
      Dim TSA() As String = {StringTable.ReadString(2962)}
      Dim I, K, N As Integer
      N = SeriesModule.SplitByString(LineTemp, GlobalSettings.LocalizedTextTwentySix, TSA)
      ' Text that splits into 10 or fewer parts is treated as absent: defaults are applied and no
      ' field is read, so the arrays below are not reallocated.
      If N <= 10 Then
         SetDefaults()
         Exit Sub
      End If
      ' K is advanced before every read, so fields are consumed from TSA(1) upward and TSA(0) is
      ' never read.
      K = 0
      ' The axes, the two-element grid line arrays and the nested arrays are set up before any
      ' field is parsed, because the reads below index Axis(0..3), GridLine1(0..1) and
      ' GridLine2(0..1) directly.
      PlotRenderer3.ResetAxisParams(3, Axis)
      ReDim GridLine1(1)
      ReDim GridLine2(1)
      Legend.InitializeMargins()
      Labs.AllocateArrays()
      PlotData.InitArrays()
      Meta.AllocateArrays()
      K = K + 1
      Version = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      NumItems = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      NumLines = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      NumOrder = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      NumSyms = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      NumSymRefs = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      ' The axes are read in the order 2, 3, 0, 1, the same order Serialize writes them, so
      ' positions stay aligned only if both methods keep this order.
      Axis(2).Parse(TSA(K))
      K = K + 1
      Axis(3).Parse(TSA(K))
      K = K + 1
      Axis(0).Parse(TSA(K))
      K = K + 1
      Axis(1).Parse(TSA(K))
      ' ReDim gives indices 0 to NumLines, but only 1 to NumLines are loaded, and Line(0) stays
      ' default; with NumLines = 3 the loop consumes three fields, and with NumLines = 0 it
      ' consumes none.
      ReDim Line(NumLines)
      For I = 1 To NumLines
         K = K + 1
         Line(I).Load(TSA(K))
      Next I
      K = K + 1
      GridLine1(0).Parse(TSA(K))
      K = K + 1
      GridLine1(1).Parse(TSA(K))
      K = K + 1
      GridLine2(0).Parse(TSA(K))
      K = K + 1
      GridLine2(1).Parse(TSA(K))
      K = K + 1
      Labs.Parse(TSA(K))
      K = K + 1
      Legend.LoadLegend(3, TSA(K), 17)
      K = K + 1
      LegendValueFormat.LoadFromText(TSA(K))
      K = K + 1
      Meta.Deserialize(TSA(K))
      ' Order gets NumOrder + 1 entries and the loop reads all of them, so NumOrder = 2 consumes
      ' three fields, unlike the 1-based Line run above.
      ReDim Order(NumOrder)
      For I = 0 To NumOrder
         K = K + 1
         Order(I) = CInt(NumberParser2.ParseNumericText(TSA(K)))
      Next I
      K = K + 1
      PlotData.LoadFromString(TSA(K))
      K = K + 1
      ContourLines.Parse(TSA(K))
      K = K + 1
      ExtraSymbols.Parse(TSA(K))
      K = K + 1
      DataLimits.Parse(TSA(K))
      K = K + 1
      ZAxis.Parse(TSA(K))
      K = K + 1
      ObsPerGridPt = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      SmoothFactor = NumberParser2.ParseNumericText(TSA(K))
      K = K + 1
      ShowDataSymbol = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      DataSymbol.Parse(TSA(K))
      K = K + 1
      ' The custom contour values are kept as raw text here and are written back unchanged by
      ' Serialize.
      CustomContourVals = TSA(K)
      K = K + 1
      ContourValLabs.Parse(TSA(K))
      K = K + 1
      ShowGradientFill = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      GradientFill.Parse(TSA(K))
      K = K + 1
      GradientTransparency = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      GradientResolution = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      GradientRangeType = CInt(NumberParser2.ParseNumericText(TSA(K)))
      K = K + 1
      GradientRangeCustomMin = NumberParser2.ParseNumericText(TSA(K))
      K = K + 1
      GradientRangeCustomMax = NumberParser2.ParseNumericText(TSA(K))
      K = K + 1
      ' The gradient legend is the final field, and its own separator setting is used when its
      ' text is split again.
      GradientLegend.LoadFromString(TSA(K))
   End Sub
   ''' <summary>
   ''' Builds the record in exactly the order ParseFromString reads it, with Version first and no
   ''' leading separator, and every later value preceded by the separator.
   ''' </summary>
   Friend Function Serialize() As String
      Dim S1, S2 As String
      Dim I As Integer
      S1 = GlobalSettings.LocalizedTextTwentySix
      S2 = Version.ToString
      S2 = S2 & S1 & NumItems.ToString
      S2 = S2 & S1 & NumLines.ToString
      S2 = S2 & S1 & NumOrder.ToString
      S2 = S2 & S1 & NumSyms.ToString
      S2 = S2 & S1 & NumSymRefs.ToString
      ' Here + binds tighter than &, but because every operand is a string the result is plain
      ' concatenation, the same as the & lines.
      S2 = S2 & S1 + Axis(2).Serialize()
      S2 = S2 & S1 + Axis(3).Serialize()
      S2 = S2 & S1 + Axis(0).Serialize()
      S2 = S2 & S1 + Axis(1).Serialize()
      ' Only Line(1) to Line(NumLines) are written, matching the 1-based read, so Line(0) is never
      ' stored.
      For I = 1 To NumLines
         S2 = S2 & S1 & Line(I).Serialize()
      Next I
      S2 = S2 & S1 & GridLine1(0).Serialize()
      S2 = S2 & S1 & GridLine1(1).Serialize()
      S2 = S2 & S1 & GridLine2(0).Serialize()
      S2 = S2 & S1 & GridLine2(1).Serialize()
      S2 = S2 & S1 + Labs.Serialize()
      S2 = S2 & S1 + Legend.ToFingerprint()
      S2 = S2 & S1 + LegendValueFormat.Serialize()
      S2 = S2 & S1 + Meta.Serialize()
      ' NumOrder + 1 values are written, Order(0) through Order(NumOrder), matching the read loop.
      For I = 0 To NumOrder
         S2 = S2 & S1 + Order(I).ToString
      Next I
      S2 = S2 & S1 + PlotData.Serialize()
      S2 = S2 & S1 + ContourLines.Serialize()
      S2 = S2 & S1 + ExtraSymbols.Serialize()
      S2 = S2 & S1 + DataLimits.Serialize()
      S2 = S2 & S1 + ZAxis.Serialize()
      S2 = S2 & S1 + ObsPerGridPt.ToString
      S2 = S2 & S1 + SmoothFactor.ToString
      S2 = S2 & S1 + ShowDataSymbol.ToString
      S2 = S2 & S1 + DataSymbol.Serialize()
      S2 = S2 & S1 + CustomContourVals
      S2 = S2 & S1 + ContourValLabs.Serialize()
      S2 = S2 & S1 + ShowGradientFill.ToString
      S2 = S2 & S1 + GradientFill.Serialize()
      S2 = S2 & S1 + GradientTransparency.ToString
      S2 = S2 & S1 + GradientResolution.ToString
      S2 = S2 & S1 + GradientRangeType.ToString
      S2 = S2 & S1 + GradientRangeCustomMin.ToString
      S2 = S2 & S1 + GradientRangeCustomMax.ToString
      S2 = S2 & S1 & GradientLegend.Serialize()
      Return S2
   End Function
End Structure

''' <summary>
''' Only the fields from Version through LabelRightMargin are serialized; Left, Top, TitleLeft,
''' LabelLeft, the gradient label arrays and the maximum sizes are carried only by Clone.
''' </summary>
<Serializable()> Public Structure GradientLegendStructure
   Implements ICloneable
   Public Version As Integer
   Public ShowGradientLegend As Integer
   Public Location As Integer
   Public Width As Integer
   Public ShowFrame As Integer
   Public Line As LegendStructures.LineGroupsStructure
   Public LineAddEnds As LegendStructures.LineAddEndsType
   Public ShowTitle As Integer
   Public Title As LegendStructures.TextLineStructure
   Public TitleLocation As Integer
   Public TitleOrientation As Integer
   Public ShowLabels As Integer
   Public Label As LegendStructures.TextLineStructure
   Public LabelFormat As LegendStructures.NumberFormatStructure
   Public LabelLocation As Integer
   Public LabelType As Integer
   Public LabelNumber As Integer
   Public LabelNumberMin As String
   Public LabelNumberMax As String
   Public LabelList As String
   Public MarginInside As Integer
   Public MarginOutside As Integer
   Public MarginTitle As Integer
   Public TitleRightMargin As Integer
   Public MarginTickLabels As Integer
   Public LabelRightMargin As Integer
   Public Left As Integer
   Public Top As Integer
   Public TitleLeft As Integer
   Public LabelLeft As Integer
   Public NumGradientLabels As Integer
   Public GradientLabels() As String
   Public GradientLabelValues() As Double
   Public LabelMaxLength As Single
   Public LabelMaxHeight As Single
   Public TitleMaxHeight As Integer
   ''' <summary>
   ''' Scalars and strings are assigned directly, nested structures go through their own Clone, and
   ''' each array is copied with Array.Clone only when it exists, so a Nothing array stays Nothing
   ''' in the copy.
   ''' </summary>
   Friend Function Clone() As Object Implements ICloneable.Clone
      Dim TS As New GradientLegendStructure
      TS.Version = Version
      TS.ShowGradientLegend = ShowGradientLegend
      TS.Location = Location
      TS.Width = Width
      TS.ShowFrame = ShowFrame
      TS.Line = CType(Line.Clone, LegendStructures.LineGroupsStructure)
      TS.LineAddEnds = CType(LineAddEnds.Clone, LegendStructures.LineAddEndsType)
      TS.ShowTitle = ShowTitle
      TS.Title = CType(Title.Clone, LegendStructures.TextLineStructure)
      TS.TitleLocation = TitleLocation
      TS.TitleOrientation = TitleOrientation
      TS.ShowLabels = ShowLabels
      TS.Label = CType(Label.Clone, LegendStructures.TextLineStructure)
      TS.LabelFormat = CType(LabelFormat.Clone, LegendStructures.NumberFormatStructure)
      TS.LabelLocation = LabelLocation
      TS.LabelType = LabelType
      TS.LabelNumber = LabelNumber
      TS.LabelNumberMin = LabelNumberMin
      TS.LabelNumberMax = LabelNumberMax
      TS.LabelList = LabelList
      TS.MarginInside = MarginInside
      TS.MarginOutside = MarginOutside
      TS.MarginTitle = MarginTitle
      TS.TitleRightMargin = TitleRightMargin
      TS.MarginTickLabels = MarginTickLabels
      TS.LabelRightMargin = LabelRightMargin
      TS.Left = Left
      TS.Top = Top
      TS.TitleLeft = TitleLeft
      TS.LabelLeft = LabelLeft
      TS.NumGradientLabels = NumGradientLabels
      ' Array.Clone makes a new array of the same length, so resizing or reassigning elements in
      ' the copy leaves the source untouched.
      If (GradientLabels IsNot Nothing) Then TS.GradientLabels = CType(GradientLabels.Clone, String())
      If (GradientLabelValues IsNot Nothing) Then TS.GradientLabelValues = CType(GradientLabelValues.Clone, Double())
      TS.LabelMaxLength = LabelMaxLength
      TS.LabelMaxHeight = LabelMaxHeight
      TS.TitleMaxHeight = TitleMaxHeight
      Clone = TS
   End Function
   Friend Sub LoadFromString(LineTemp As String)
      Dim TSA() As String = {StringTable.ReadString(2962)}
      Dim I, N As Integer
      ' The legend text is split with the FiftyNine separator setting, not the TwentySix one used
      ' by the outer contour plot record.
      N = SeriesModule.SplitByString(LineTemp, GlobalSettings.LocalizedTextFiftyNine, TSA)
      ' One part or none means no stored legend, so documented defaults are applied: a 50-unit
      ' width, 11 labels, outer and inner margins of 10 and the other margins 5. Fields not
      ' assigned in either branch keep whatever values they held before.
      If (N <= 1) Then
         Version = 0
         ShowGradientLegend = 1
         Location = 0
         Width = 50
         ShowFrame = 1
         Line.Parse(StringTable.ReadString(50523))
         LineAddEnds.Active = 0
         LineAddEnds.AddToStart = 0
         LineAddEnds.AddToEnd = 0
         ShowTitle = 1
         Title.Parse(StringTable.ReadString(565078))
         ' The horizontal alignment of the first title entry is set to 1 after parsing, overriding
         ' whatever the parsed default text gave it.
         Title.HortAlign(0) = 1
         TitleLocation = 0
         TitleOrientation = 0 ' Default
         ShowLabels = 1
         Label.Parse(StringTable.ReadString(50523))
         LabelFormat.LoadFromText(StringTable.ReadString(50523))
         LabelLocation = 0
         LabelType = 0
         LabelNumber = 11
         LabelNumberMin = ""
         LabelNumberMax = ""
         LabelList = ""
         MarginInside = 10
         MarginOutside = 10
         MarginTitle = 5
         TitleRightMargin = 5
         MarginTickLabels = 5
         LabelRightMargin = 5
      Else
         I = 0
         I = I + 1
         Version = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         ShowGradientLegend = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         Location = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         Width = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         ShowFrame = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         Line.Parse(TSA(I))
         I = I + 1
         LineAddEnds.Deserialize(TSA(I))
         I = I + 1
         ShowTitle = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         Title.Parse(TSA(I))
         I = I + 1
         TitleLocation = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         TitleOrientation = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         ShowLabels = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         Label.Parse(TSA(I))
         I = I + 1
         LabelFormat.LoadFromText(TSA(I))
         I = I + 1
         LabelLocation = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         LabelType = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         LabelNumber = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         ' The label range bounds and label list are stored as raw text and are not parsed as
         ' numbers here.
         LabelNumberMin = TSA(I)
         I = I + 1
         LabelNumberMax = TSA(I)
         I = I + 1
         LabelList = TSA(I)
         I = I + 1
         MarginInside = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         MarginOutside = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         MarginTitle = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         TitleRightMargin = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         MarginTickLabels = CInt(NumberParser2.ParseNumericText(TSA(I)))
         I = I + 1
         LabelRightMargin = CInt(NumberParser2.ParseNumericText(TSA(I)))
      End If
   End Sub
   ''' <summary>
   ''' Writes the same 26 fields, in the order LoadFromString reads them, joined by the FiftyNine
   ''' separator with no leading separator.
   ''' </summary>
   Friend Function Serialize() As String
      Dim S1, S2 As String
      S1 = GlobalSettings.LocalizedTextFiftyNine
      S2 = Version.ToString
      S2 = S2 + S1 + ShowGradientLegend.ToString
      S2 = S2 + S1 + Location.ToString
      S2 = S2 + S1 + Width.ToString
      S2 = S2 + S1 + ShowFrame.ToString
      S2 = S2 + S1 + Line.Serialize()
      S2 = S2 + S1 + LineAddEnds.Serialize()
      S2 = S2 + S1 + ShowTitle.ToString
      S2 = S2 + S1 + Title.Serialize()
      S2 = S2 + S1 + TitleLocation.ToString
      S2 = S2 + S1 + TitleOrientation.ToString
      S2 = S2 + S1 + ShowLabels.ToString
      S2 = S2 + S1 + Label.Serialize()
      S2 = S2 + S1 + LabelFormat.Serialize()
      S2 = S2 + S1 + LabelLocation.ToString
      S2 = S2 + S1 + LabelType.ToString
      S2 = S2 + S1 + LabelNumber.ToString
      S2 = S2 + S1 + LabelNumberMin
      S2 = S2 + S1 + LabelNumberMax
      S2 = S2 + S1 + LabelList
      S2 = S2 + S1 + MarginInside.ToString
      S2 = S2 + S1 + MarginOutside.ToString
      S2 = S2 + S1 + MarginTitle.ToString
      S2 = S2 + S1 + TitleRightMargin.ToString
      S2 = S2 + S1 + MarginTickLabels.ToString
      S2 = S2 + S1 + LabelRightMargin.ToString
      Serialize = S2
   End Function
End Structure

''' <summary>
''' Holds a raw input string, parameters and a per-series data array; Clone copies the data array
''' element by element through each element's own Clone.
''' </summary>
<Serializable()> Public Structure ContourPlotInType
   Implements ICloneable
   Public Version As Integer
   Public InString As String
   Public SPL As LegendStructures.SpInParmsType
   Public XYZData() As LegendStructures.PlotArrayType
   Friend Function Clone() As Object Implements ICloneable.Clone
      Dim TS As New ContourPlotInType, I, J As Integer
      TS.Version = Version
      TS.InString = InString
      TS.SPL = CType(SPL.Clone, LegendStructures.SpInParmsType)
      If (XYZData IsNot Nothing) Then
         ' The copy keeps the source's upper bound, so a source with indices 0 to 4 produces a
         ' copy with indices 0 to 4, each element cloned.
         I = XYZData.GetUpperBound(0)
         ReDim TS.XYZData(I)
         For J = 0 To I
            TS.XYZData(J) = CType(XYZData(J).Clone, LegendStructures.PlotArrayType)
         Next J
      End If
      Clone = TS
   End Function
End Structure

<Serializable()> Partial Public Structure ContourPlotDataType
   Implements ICloneable
   Public Version As Integer
   Public Margin() As Integer
   Public DataHeight As Integer
   Public DataWidth As Integer
   Public Orientation As Integer
   Public SampleCount As Integer
   Public ShowBackgroundFill As Integer
   Public ShowInteriorFill As Integer
   Public ShowBackgroundFrame As Integer
   Public BackgroundFrame As LegendStructures.LineGroupsStructure
   Public BackgroundFrameAddEnds As LegendStructures.LineAddEndsType
   Public BackgroundFill As LegendStructures.FillStructure
   Public BackgroundTransparency As Integer
   Public InteriorTransparency As Integer
   Public InteriorFill As LegendStructures.FillStructure
   Public LogScale() As Integer
   Public iX As Integer
   Public iY As Integer
   Public XMin As Double
   Public XMax As Double
   Public XSlices As Integer
   Public YMin As Double
   Public YMax As Double
   Public YSlices As Integer
   Public ZMin As Double
   Public ZMax As Double
   Public ZSlices As Integer
   Public ZSliceType As ZSliceMode
   Public XAxisSet As Integer
   Public YAxisSet As Integer
   Public ZAxisSet As Integer
   Public iGridLine1() As Integer
   Public iGridLine2() As Integer
   Public NumGroups As Integer
   Public NumGroupVars As Integer
   Public MaxGroupVars As Integer
   Public GroupVars() As Integer
   ''' <summary>
   ''' Allocates a two-element LogScale array and maps Orientation to axis indices: 0 gives iX = 0
   ''' and iY = 1, and 1 swaps them. Any other value leaves iX and iY unchanged.
   ''' </summary>
   Friend Sub InitAxisOrder()
      ReDim LogScale(1)
      Select Case Orientation
         Case 0
            iX = 0 : iY = 1
         Case 1
            iX = 1 : iY = 0
      End Select
   End Sub
   ''' <summary>
   ''' Allocates Margin with four entries (0 to 3) and the two grid line index arrays with two
   ''' entries each; it returns no value, so callers receive Nothing.
   ''' </summary>
   Friend Function InitArrays() As Object
      ReDim Margin(3)
      ReDim iGridLine1(1)
      ReDim iGridLine2(1)
   End Function
   ''' <summary>
   ''' Each array is copied only when allocated, so a structure that never ran InitArrays or
   ''' InitAxisOrder yields a copy with the same Nothing arrays.
   ''' </summary>
   Friend Function Clone() As Object Implements ICloneable.Clone
      Dim TS As New ContourPlotDataType
      TS.Version = Version
      If (Margin IsNot Nothing) Then TS.Margin = CType(Margin.Clone, Integer())
      TS.DataHeight = DataHeight
      TS.DataWidth = DataWidth
      TS.Orientation = Orientation
      TS.SampleCount = SampleCount
      TS.ShowBackgroundFill = ShowBackgroundFill
      TS.ShowInteriorFill = ShowInteriorFill
      TS.ShowBackgroundFrame = ShowBackgroundFrame
      TS.BackgroundFrame = CType(BackgroundFrame.Clone, LegendStructures.LineGroupsStructure)
      TS.BackgroundFrameAddEnds = CType(BackgroundFrameAddEnds.Clone, LegendStructures.LineAddEndsType)
      TS.BackgroundFill = CType(BackgroundFill.Clone, LegendStructures.FillStructure)
      TS.BackgroundTransparency = BackgroundTransparency
      TS.InteriorTransparency = InteriorTransparency
      TS.InteriorFill = CType(InteriorFill.Clone, LegendStructures.FillStructure)
      ' LogScale is allocated only by InitAxisOrder, so it can be Nothing even after InitArrays
      ' has run.
      If (LogScale IsNot Nothing) Then TS.LogScale = CType(LogScale.Clone, Integer())
      TS.iX = iX
      TS.iY = iY
      TS.XMin = XMin
      TS.XMax = XMax
      TS.XSlices = XSlices
      TS.YMin = YMin
      TS.YMax = YMax
      TS.YSlices = YSlices
      TS.ZMin = ZMin
      TS.ZMax = ZMax
      TS.ZSlices = ZSlices
      TS.ZSliceType = ZSliceType
      TS.XAxisSet = XAxisSet
      TS.YAxisSet = YAxisSet
      TS.ZAxisSet = ZAxisSet
      If (iGridLine1 IsNot Nothing) Then TS.iGridLine1 = CType(iGridLine1.Clone, Integer())
      If (iGridLine2 IsNot Nothing) Then TS.iGridLine2 = CType(iGridLine2.Clone, Integer())
      TS.NumGroups = NumGroups
      TS.NumGroupVars = NumGroupVars
      TS.MaxGroupVars = MaxGroupVars
      If (GroupVars IsNot Nothing) Then TS.GroupVars = CType(GroupVars.Clone, Integer())
      Clone = TS
   End Function
End Structure

End Module
End Namespace
