' Holds the settings and input data for a three-dimensional scatter plot and draws that plot on an
' NChartControl. ScatterPlot3DType carries every style, axis, legend, wall and fit-line setting.
' ApplyPlotSubType fills it with defaults chosen per subtype, and SaveSettings and LoadSettings
' round-trip it through one delimited string whose field order must match exactly.
' ScatterPlot3DInType carries the parameters and the X, Y, Z rows. SaveScatterPlotImage and
' BuildScatterChart both go through ApplyInputToPlot, which filters rows, builds per-group sums
' and an optional per-group regression, sets axis ranges and then calls BuildChart to configure
' axes, walls, strips, series and legend.
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.Chart.Windows
Imports Nevron.GraphicsCore
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Module ScatterPlot3DModule
   ''' <summary>
   ''' Complete style and layout state for one 3D scatter plot. Being a structure, plain assignment
   ''' copies its fields but leaves every array and reference-type member shared between both
   ''' copies, which is why Clone exists and why BuildScatterChart works on clones.
   ''' </summary>
   <Serializable()>
   Structure ScatterPlot3DType
      Implements ICloneable
      Dim Version As Integer
      ''' <summary>
      ''' Indexed 0 to 4 in this module. BuildChart maps index 0 to the primary Y axis, 1 to
      ''' secondary Y, 2 to primary X, 3 to secondary X and 4 to the depth axis, and the same
      ''' numbering is used everywhere else here.
      ''' </summary>
      Dim Axis() As AxisParmsType
      Dim Labs As TitlesStructure
      ''' <summary>
      ''' Drives GenerateGridData: group count, points per group and X, Y, Z ranges.
      ''' ApplyPlotSubType sets the group count and, for some subtypes, the ranges.
      ''' </summary>
      Dim Limits As ChartBuilder.DataLimits3DType
      Dim CLInd As LineType
      Dim CLIndFill As FillGroupsStructure
      Dim CLMean As LineType
      Dim CLMeanFill As FillGroupsStructure
      Dim ConBand As LineType
      Dim ConBandFill As FillGroupsStructure
      Dim ConnLine As LineType
      Dim ConnFill As FillGroupsStructure
      ''' <summary>
      ''' Six entries, 0 to 5, after ApplyPlotSubType or LoadSettings. SaveSettings and LoadSettings
      ''' both walk them in the order 0, 1, 3, 2, 4, 5, and that order must stay the same in both.
      ''' </summary>
      Dim DataBar() As BarType
      Dim DataLine() As LineType
      Dim DataTick() As TickmarkStructure
      Dim ExtraSymbols As SymbolGroupsStructure
      Dim ExtraLines() As ExtraLineStructure
      Dim ExtraLineAddEnds() As LineAddEndsType
      ''' <summary>
      ''' Used from index 1 to NumLines. Element 0 is allocated but never configured, saved or
      ''' loaded.
      ''' </summary>
      Dim Line() As ActiveLineStructure
      ''' <summary>
      ''' Diagonal reference line. ApplyPlotSubType turns it on for subtype codes 18 and 23, and
      ''' turns its fill on only for 18.
      ''' </summary>
      Dim Line45 As Line1Type
      Dim Line45Fill As FillStructure
      Dim Line45FillActive As Integer
      Dim Line45FillTransparency As Integer
      Dim Line45FillDirection As Integer
      Dim LinRegXY As LineType
      Dim Legend As LegendType
      Dim Loess As LineType
      Dim LoessFill As FillGroupsStructure
      Dim MeanPlaneXLine As LineType
      Dim MeanPlaneYLine As LineType
      Dim MeanPlaneZLine As LineType
      Dim MeanPlaneXFill As FillGroupsStructure
      Dim MeanPlaneYFill As FillGroupsStructure
      Dim MeanPlaneZFill As FillGroupsStructure
      Dim MedSmooth As LineType
      Dim MedSmoothFill As FillGroupsStructure
      ''' <summary>
      ''' Copied by reference in Clone, so a clone and its source point at the same Metafile object.
      ''' </summary>
      Dim MetaFile As System.Drawing.Imaging.Metafile
      Dim MFName As String
      ''' <summary>
      ''' The count fields below size the arrays they describe and are saved first. LoadSettings
      ''' uses NumLines and NumPaintListBoxOrder to decide how many items to consume, so they must
      ''' agree with the arrays when SaveSettings runs.
      ''' </summary>
      Dim NumExtraLines As Integer
      Dim NoInt As Integer
      Dim NumItems As Integer
      Dim NumLines As Integer
      ''' <summary>
      ''' Inclusive upper bound of PaintListBoxOrder, so the array holds NumPaintListBoxOrder + 1
      ''' entries (49 with the default of 48).
      ''' </summary>
      Dim NumPaintListBoxOrder As Integer
      ''' <summary>
      ''' Set by ApplyPlotSubType from GlobalSettings.DefaultStartIndex; it sizes the legend's
      ''' GroupOrder and GroupLabels arrays.
      ''' </summary>
      Dim NumSyms As Integer
      Dim NumSymRefs As Integer
      Dim OrthReg As LineType
      ''' <summary>
      ''' Defaults to the identity order 0, 1, ..., 48. It is saved and loaded entry by entry, one
      ''' delimited field each.
      ''' </summary>
      Dim PaintListBoxOrder() As Integer
      Dim PlotData As PlotDataType
      Dim Poly As LineType
      Dim PolyFill As FillGroupsStructure
      Dim ProbEllipse As LineType
      Dim ProbEllipseFill As FillGroupsStructure
      Dim RegLine As LineType
      Dim RegFill As FillGroupsStructure
      Dim ResidLine As LineType
      Dim RobRegM As LineType
      Dim RobRegQ As LineType
      Dim Spline As LineType
      Dim SplineFill As FillGroupsStructure
      Dim Symbols As SymbolGroupsStructure
      Dim DataLabel As TextLineStructure
      Dim DataLabelPosition As Integer
      Dim DataLabelOverrideColor As Integer
      Dim FrameDataLabels As Integer
      ''' <summary>
      ''' Six wall styles, 0 to 5, passed as a whole to ApplyWallSettings.
      ''' </summary>
      Dim Wall() As ChartBuilder.WallStyle
      Dim AutoHideWalls As _YesNo
      Dim LightingScheme As ChartBuilder.LightingSchemeKind
      Dim UseCustomLightColor As _YesNo
      Dim CustomLightColor As FillStructure
      ''' <summary>
      ''' Three strip styles. BuildChart attaches FillStrip(0) to Axes(2), FillStrip(1) to Axes(0)
      ''' and FillStrip(2) to Axes(4).
      ''' </summary>
      Dim FillStrip() As ChartBuilder.WallStyle
      Dim Layout3D As ChartBuilder.Layout3DSettings

      ''' <summary>
      ''' Apart from Xfactor and Yfactor, the fields from here on are not written by SaveSettings.
      ''' They are set at render time, by callers or by ApplyPlotSubType.
      ''' </summary>
      Dim CurveFitFlag As Integer
      Dim Xfactor, Yfactor As Double
      ''' <summary>
      ''' Alpha_In and NoInt_In are copied from the input parameters by ApplyInputToPlot. The
      ''' matching flags become 1 when ShowAlpha is 0 and 0 when it is 1.
      ''' </summary>
      Dim Alpha_In As Double
      Dim AlphaFlag As Integer
      Dim NoInt_In As Integer
      Dim NoIntFlag As Integer
      ''' <summary>
      ''' Not part of the saved string. Callers must set it before LoadSettings, because a short
      ''' string falls back to ApplyPlotSubType(PlotSubType).
      ''' </summary>
      Dim PlotSubType As _PlotSubType
      Dim GroupCount() As Integer
      ''' <summary>
      ''' Read after ChartBuilder.FitChartToContent to size the exported image in
      ''' SaveScatterPlotImage.
      ''' </summary>
      Dim PlotWidth, PlotHeight As Integer
      Dim PlotDrawn As Boolean

      ''' <summary>
      ''' Return a deep Clone of this Struct.  
      ''' </summary>
      ''' <returns>an Object that needs to be CType() to the Struct type</returns>
      ''' <remarks></remarks>
      Friend Function Clone() As Object Implements System.ICloneable.Clone
         ' Builds the copy field by field. Nested structures go through their own Clone. Each
         ' array is re-dimensioned to the same upper bound and filled element by element with
         ' cloned values. Scalars and enums are assigned directly. An array that is Nothing stays
         ' Nothing in the copy.
         Dim Temp As New ScatterPlot3DType
         ' U1 is reused as the upper bound of each array in turn, so it must be re-read before
         ' every ReDim.
         Dim U1, J1, G, Gi As Integer
         'Basic types or structures containing only basic types can be copied directly

         Temp.Version = Version

         If Axis IsNot Nothing Then
            U1 = Axis.GetUpperBound(0)
            ReDim Temp.Axis(U1)
            For G = 0 To U1
               ' Each axis is cloned separately, so edits to the copy's axis settings do not reach
               ' the source.
               Temp.Axis(G) = CType(Axis(G).Clone, AxisParmsType)
            Next
         End If
         Temp.CLInd = CType(CLInd.Clone, LineType)
         Temp.CLIndFill = CType(CLIndFill.Clone, FillGroupsStructure)
         Temp.CLMean = CType(CLMean.Clone, LineType)
         Temp.CLMeanFill = CType(CLMeanFill.Clone, FillGroupsStructure)
         Temp.ConBand = CType(ConBand.Clone, LineType)
         Temp.ConBandFill = CType(ConBandFill.Clone, FillGroupsStructure)
         Temp.ConnLine = CType(ConnLine.Clone, LineType)
         Temp.ConnFill = CType(ConnFill.Clone, FillGroupsStructure)
         If DataBar IsNot Nothing Then
            U1 = DataBar.GetUpperBound(0)
            ReDim Temp.DataBar(U1)
            For Gi = 0 To U1
               Temp.DataBar(Gi) = CType(DataBar(Gi).Clone, BarType)
            Next
         End If
         If DataLine IsNot Nothing Then
            U1 = DataLine.GetUpperBound(0)
            ReDim Temp.DataLine(U1)
            For J1 = 0 To U1
               Temp.DataLine(J1) = CType(DataLine(J1).Clone, LineType)
            Next
         End If
         If Wall IsNot Nothing Then
            U1 = Wall.GetUpperBound(0)
            ReDim Temp.Wall(U1)
            For Gi = 0 To U1
               Temp.Wall(Gi) = CType(Wall(Gi).Clone, ChartBuilder.WallStyle)
            Next
         End If
         Temp.AutoHideWalls = AutoHideWalls
         Temp.LightingScheme = LightingScheme
         Temp.UseCustomLightColor = UseCustomLightColor
         Temp.CustomLightColor = CType(CustomLightColor.Clone, FillStructure)
         If FillStrip IsNot Nothing Then
            U1 = FillStrip.GetUpperBound(0)
            ReDim Temp.FillStrip(U1)
            For Gi = 0 To U1
               Temp.FillStrip(Gi) = CType(FillStrip(Gi).Clone, ChartBuilder.WallStyle)
            Next
         End If
         Temp.Layout3D = CType(Layout3D.Clone, ChartBuilder.Layout3DSettings)
         If DataTick IsNot Nothing Then
            U1 = DataTick.GetUpperBound(0)
            ReDim Temp.DataTick(U1)
            For Gi = 0 To U1
               Temp.DataTick(Gi) = CType(DataTick(Gi).Clone, TickmarkStructure)
            Next
         End If

         Temp.Limits = CType(Limits.Clone, ChartBuilder.DataLimits3DType)
         Temp.ExtraSymbols = CType(ExtraSymbols.Clone, SymbolGroupsStructure)
         If ExtraLines IsNot Nothing Then
            U1 = ExtraLines.GetUpperBound(0)
            ReDim Temp.ExtraLines(U1)
            For Gi = 0 To U1
               Temp.ExtraLines(Gi) = CType(ExtraLines(Gi).Clone, ExtraLineStructure)
            Next
         End If
         If ExtraLineAddEnds IsNot Nothing Then
            U1 = ExtraLineAddEnds.GetUpperBound(0)
            ReDim Temp.ExtraLineAddEnds(U1)
            For Gi = 0 To U1
               Temp.ExtraLineAddEnds(Gi) = CType(ExtraLineAddEnds(Gi).Clone, LineAddEndsType)
            Next
         End If
         If Line IsNot Nothing Then
            U1 = Line.GetUpperBound(0)
            ReDim Temp.Line(U1)
            For Gi = 0 To U1
               Temp.Line(Gi) = CType(Line(Gi).Clone, ActiveLineStructure)
            Next
         End If
         Temp.Line45 = CType(Line45.Clone, Line1Type)
         Temp.Line45Fill = CType(Line45Fill.Clone, FillStructure)
         Temp.Line45FillActive = Line45FillActive
         Temp.Line45FillTransparency = Line45FillTransparency
         Temp.Line45FillDirection = Line45FillDirection
         Temp.LinRegXY = CType(LinRegXY.Clone, LineType)
         Temp.Labs = CType(Labs.Clone, TitlesStructure)
         Temp.Legend = CType(Legend.Clone, LegendType)
         Temp.Loess = CType(Loess.Clone, LineType)
         Temp.LoessFill = CType(LoessFill.Clone, FillGroupsStructure)
         Temp.MeanPlaneXLine = CType(MeanPlaneXLine.Clone, LineType)
         Temp.MeanPlaneYLine = CType(MeanPlaneYLine.Clone, LineType)
         Temp.MeanPlaneZLine = CType(MeanPlaneZLine.Clone, LineType)
         Temp.MeanPlaneXFill = CType(MeanPlaneXFill.Clone, FillGroupsStructure)
         Temp.MeanPlaneYFill = CType(MeanPlaneYFill.Clone, FillGroupsStructure)
         Temp.MeanPlaneZFill = CType(MeanPlaneZFill.Clone, FillGroupsStructure)
         Temp.MedSmooth = CType(MedSmooth.Clone, LineType)
         Temp.MedSmoothFill = CType(MedSmoothFill.Clone, FillGroupsStructure)
         ' Only the reference is copied; both values share one Metafile instance.
         Temp.MetaFile = MetaFile
         ' Strings are immutable, so sharing the reference behaves like a copy.
         Temp.MFName = MFName
         Temp.NumExtraLines = NumExtraLines
         Temp.NoInt = NoInt
         Temp.NumItems = NumItems
         Temp.NumLines = NumLines
         Temp.NumPaintListBoxOrder = NumPaintListBoxOrder
         Temp.NumSyms = NumSyms
         Temp.NumSymRefs = NumSymRefs
         Temp.OrthReg = CType(OrthReg.Clone, LineType)
         ' Array.Clone gives a new array; because the elements are Integers, this fully separates
         ' the copy from the source.
         If PaintListBoxOrder IsNot Nothing Then Temp.PaintListBoxOrder = CType(PaintListBoxOrder.Clone, Integer())
         Temp.PlotData = CType(PlotData.Clone, PlotDataType)
         Temp.Poly = CType(Poly.Clone, LineType)
         Temp.PolyFill = CType(PolyFill.Clone, FillGroupsStructure)

         Temp.ProbEllipse = CType(ProbEllipse.Clone, LineType)
         Temp.ProbEllipseFill = CType(ProbEllipseFill.Clone, FillGroupsStructure)
         Temp.RegLine = CType(RegLine.Clone, LineType)
         Temp.RegFill = CType(RegFill.Clone, FillGroupsStructure)

         Temp.ResidLine = CType(ResidLine.Clone, LineType)
         Temp.RobRegM = CType(RobRegM.Clone, LineType)
         Temp.RobRegQ = CType(RobRegQ.Clone, LineType)
         Temp.Spline = CType(Spline.Clone, LineType)
         Temp.SplineFill = CType(SplineFill.Clone, FillGroupsStructure)
         Temp.Symbols = CType(Symbols.Clone, SymbolGroupsStructure)
         Temp.DataLabel = CType(DataLabel.Clone, TextLineStructure)
         Temp.DataLabelPosition = DataLabelPosition
         Temp.DataLabelOverrideColor = DataLabelOverrideColor
         Temp.FrameDataLabels = FrameDataLabels
         Temp.CurveFitFlag = CurveFitFlag
         Temp.Xfactor = Xfactor
         Temp.Yfactor = Yfactor
         Temp.Alpha_In = Alpha_In
         Temp.AlphaFlag = AlphaFlag
         Temp.NoInt_In = NoInt_In
         Temp.NoIntFlag = NoIntFlag
         Temp.PlotSubType = PlotSubType
         ' Same treatment as PaintListBoxOrder: a new Integer array with the same contents.
         If GroupCount IsNot Nothing Then Temp.GroupCount = CType(GroupCount.Clone, Integer())
         Temp.PlotHeight = PlotHeight
         Temp.PlotWidth = PlotWidth
         Temp.PlotDrawn = PlotDrawn

         Return Temp
      End Function

      ''' <summary>
      ''' Rebuilds every setting from defaults for one subtype code and overwrites rather than
      ''' merges existing values. The arrays are reallocated first so the code below can index bars,
      ''' lines, ticks and walls 0 to 5 and strips 0 to 2. It then chooses group counts and ranges,
      ''' the visible fit lines, axis scales, legend layout, walls and lighting. LoadSettings calls
      ''' it when the stored string has too few fields, so a new or empty setting string ends up
      ''' with these defaults.
      ''' </summary>
      Friend Sub ApplyPlotSubType(ByVal SubType As Integer)
         Dim BarFill As FillStructure
         Dim BlackArgb, FormatSource, j As Integer

         ' SubType is tested later both as the raw integer (codes such as 15, 18, 19, 23, 38) and
         ' as _PlotSubType members, so the two views must describe the same subtype.
         PlotSubType = CType(SubType, _PlotSubType)
         ' Later lines index Axis(0) through Axis(4), so this reset must leave at least five axis
         ' entries.
         PlotRenderer3.ResetAxisParams(4, Axis)
         Legend.InitializeMargins()
         Labs.InitializeExtended()
         PlotData.AllocateArrays()
         ' ReDim takes an inclusive upper bound: five gives six slots, 0 to 5, and two gives three
         ' slots.
         ReDim DataBar(5)
         ReDim DataLine(5)
         ReDim DataTick(5)
         ReDim Wall(5)
         ReDim FillStrip(2)
         Limits.ResetDefaults()

         Select Case SubType
            Case 18, 23
               Line45.Active = 1
            Case Else
               Line45.Active = 0
         End Select
         Line45.Txt = ""
         ' The reference line is always configured, even when inactive, so switching it on later
         ' shows a black diagonal with end caps active.
         Line45.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
         Line45.LineAddEnds.SetActive(1)

         If SubType = 18 Then
            Line45FillActive = 1
         Else
            Line45FillActive = 0
         End If
         ' Fill defaults are direction 3, transparency 80 and blue. They take effect only when
         ' Line45FillActive is 1.
         Line45FillDirection = 3
         Line45FillTransparency = 80
         Line45Fill.Reset(Color.Blue)

         ' Each subtype picks FormatSource (0 or 2), which the symbol resets below use, and the
         ' default number of generated groups in Limits. For example, RidgeReg gives 5 groups of
         ' 10 points, so GenerateGridData would make 50 rows with X between 0.00001 and 1 and Y
         ' between -2 and 2.
         Select Case PlotSubType
            Case _PlotSubType.PCA, _PlotSubType.OneGroupConnected, _PlotSubType.OneGroupTrendLine,
                 _PlotSubType.DiagonalLine, _PlotSubType.CorrEigen
               FormatSource = 0
               Limits.NumGroups = 1
            Case _PlotSubType.NonDetects, _PlotSubType.LagPlot
               FormatSource = 2
               Limits.NumGroups = 3
            Case _PlotSubType.L_Abbe, _PlotSubType.Radial, _PlotSubType.Funnel
               FormatSource = 2
               Limits.NumGroups = 3
            Case _PlotSubType.ManyGroups, _PlotSubType.ManyGroupsConnected, _PlotSubType.ManyGroupsTrendLine,
                 _PlotSubType.ManyGroupsTrendLineNoLegend, _PlotSubType.BoxCoxLambda,
                 _PlotSubType.ManyGroupsTrendLineANCOVA, _PlotSubType.ManyGroupsMultiPic
               FormatSource = 2
               Limits.NumGroups = 3
            Case _PlotSubType.ManyGroupsTrendLineANCOVA2G
               FormatSource = 2
               Limits.NumGroups = 2
            ' Residual-style subtypes keep one group and a symmetric Y range of -10 to 10 for
            ' generated data.
            Case _PlotSubType.ResidvsX, _PlotSubType.RStudentvsX, _PlotSubType.ResidvsRow,
                 _PlotSubType.ResidvsXwMdlwLoess, _PlotSubType.ResidvsXwLoess
               FormatSource = 2
               Limits.NumGroups = 1
               Limits.YMin = -10.0#
               Limits.YMax = 10.0#
            Case _PlotSubType.RidgeReg
               FormatSource = 2
               Limits.NumGroups = 5
               Limits.YMin = -2.0#
               Limits.YMax = 2.0#
               Limits.XMin = 0.00001
               Limits.XMax = 1.0#
               Limits.NumPointsPerGroup = 10
            ' VIF keeps RidgeReg's X range and group layout but uses a Y range from 0.01 to 800.
            Case _PlotSubType.VIF
               FormatSource = 2
               Limits.NumGroups = 5
               Limits.YMin = 0.01
               Limits.YMax = 800.0#
               Limits.XMin = 0.00001
               Limits.XMax = 1.0#
               Limits.NumPointsPerGroup = 10
            ' Any subtype not listed, including unlisted integer codes, falls back to one group
            ' with FormatSource 0.
            Case Else
               FormatSource = 0
               Limits.NumGroups = 1
         End Select

         ' Builds the identity paint order 0 to 48, 49 entries in all.
         NumPaintListBoxOrder = 48
         ReDim PaintListBoxOrder(NumPaintListBoxOrder)
         For j = 0 To NumPaintListBoxOrder
            PaintListBoxOrder(j) = j
         Next
         ' Preallocates 1001 slots, 0 to 1000, for extra lines and their end settings.
         ' NumExtraLines is not changed here.
         ReDim ExtraLines(1000)
         ReDim ExtraLineAddEnds(1000)

         PlotData.DataWidth = 500
         PlotData.DataHeight = 500
         ' The background frame is configured with width 4 but hidden (ShowBackgroundFrame 0),
         ' while background and interior fills are shown in opaque white.
         PlotData.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
         PlotData.BackgroundFrameAddEnds.SetActive(0)
         PlotData.BackgroundFill.Reset(Color.White)
         PlotData.InteriorFill.Reset(Color.White)
         PlotData.BackgroundTransparency = 0
         PlotData.InteriorTransparency = 0
         PlotData.ShowBackgroundFill = 1
         PlotData.ShowBackgroundFrame = 0
         PlotData.ShowInteriorFill = 1

         ' Group symbols and the extra symbol set take the FormatSource chosen above. NumSyms then
         ' takes the global default, which later sizes the legend group arrays.
         Symbols.ResetAlternate(1, _ObjectNumType.Group, CType(FormatSource, _ObjectFormatSource), 0, Color.White, 100.0F, 1, 140, 80)
         ExtraSymbols.Reset(1, _ObjectNumType.One, CType(FormatSource, _ObjectFormatSource), 1, Color.Red, 100.0F, 1, 140, 80)
         NumSyms = GlobalSettings.DefaultStartIndex

         ' Codes 19 and 38 hide symbols and turn on data labels at position 2. Every other code
         ' shows symbols with labels off.
         If SubType = 19 OrElse SubType = 38 Then
            Symbols.ShowSymbols = 0
            DataLabel.Active = 1
            DataLabelPosition = 2
            DataLabel.InitPlainText8(1, "")
         Else
            Symbols.ShowSymbols = 1
            DataLabel.Active = 0
            DataLabelPosition = 0
            DataLabel.InitPlainText8(0, "")
         End If
         ' All four plot margins are set to 10.
         PlotData.Margin(3) = 10
         PlotData.Margin(2) = 10
         PlotData.Margin(0) = 10
         PlotData.Margin(1) = 10
         DataLabel.ApplyLayoutPreset(14)
         DataLabelOverrideColor = 0
         FrameDataLabels = 0

         ' Default title texts come from the string table and are centred in both directions.
         Labs.Title1(3).InitNormalText11(1, StringTable.ReadString(564964))
         Labs.Title1(3).SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Labs.Title2(3).InitNormalText11(1, StringTable.ReadString(230843))
         Labs.Title2(3).SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         LabelSetup.ApplyCenteredTitles(Labs)

         ' Single-group connected, single-group trend-line and the no-legend subtype hide the
         ' legend. All others show it with ActiveOnlyIfMultiGroups set to 1.
         Select Case PlotSubType
            Case _PlotSubType.OneGroupConnected, _PlotSubType.OneGroupTrendLine, _PlotSubType.ManyGroupsTrendLineNoLegend
               Legend.Active = 0
               Legend.ActiveOnlyIfMultiGroups = 0
            Case Else
               Legend.Active = 1
               Legend.ActiveOnlyIfMultiGroups = 1
         End Select
         Legend.NumColumns = 0
         Legend.EntryDirection = 0
         ' Four legend sections in identity order 0 to 3.
         Legend.NumEntryOrder = 3
         ReDim Legend.EntryOrder(Legend.NumEntryOrder)
         For j = 0 To Legend.NumEntryOrder
            Legend.EntryOrder(j) = j
         Next
         Legend.Fill.Reset(Color.White)
         Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Gray)
         Legend.FrameAddEnds.SetActive(0)
         Legend.Label.InitNormalText10(1, StringTable.ReadString(564978))
         Legend.Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank7, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
         Legend.Label2.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank7, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Legend.ShiftH = 0
         Legend.ShiftV = 0
         Legend.Width = 200
         Legend.Height = 200
         Legend.Inside = 0
         Legend.ShowFill = 0
         Legend.ShowFrame = 0
         Legend.ShowGroups = 1
         Legend.MarginInsideBetweenColumns = 1
         Legend.MarginInsideBetweenSymText = 7
         Legend.MarginInside(0) = 5
         Legend.MarginInside(1) = 5
         Legend.MarginInside(2) = 5
         Legend.MarginInside(3) = 5
         Legend.Margin(0) = 10
         Legend.Margin(1) = 10
         Legend.Margin(2) = 10
         Legend.Margin(3) = 10
         Legend.SpacingAfter = 0
         Legend.SpacingBefore = 5
         Legend.Order = 0
         Legend.Position = 10
         Legend.Inside = 0
         Legend.Transparency = 0
         Legend.GLabColorSource = 0
         ' GroupOrder runs 0 to NumSyms and is filled with identity values from 1, so element 0
         ' stays 0.
         ReDim Legend.GroupOrder(NumSyms)
         For j = 1 To NumSyms
            Legend.GroupOrder(j) = j
         Next
         Legend.NumGLab = NumSyms
         ' GroupLabels are sized to NumSyms. ApplyInputToPlot depends on this: its group count is
         ' capped at the same global default, so indexing GroupLabels(i) stays in range.
         ReDim Legend.GroupLabels(Legend.NumGLab)
         For j = 0 To Legend.NumGLab
            ' The first argument selects the label kind: 1 for group labels here, then 2 for text
            ' labels, 3 for value labels and 4 for symbol labels. The last three get two entries
            ' each, 0 and 1.
            PlotRenderer3.ConfigureLegendGroup(1, j, Legend.GroupLabels(j))
         Next
         Legend.GLabUseActualSymSize = 1
         Legend.VertSpacingType = 1
         Legend.GLabSymDisplayType = 0
         Legend.TLabColorSource = 0
         Legend.TLabWidthSource = 0
         Legend.NumTLab = 1
         ReDim Legend.TextLabels(Legend.NumTLab)
         For j = 0 To Legend.NumTLab
            PlotRenderer3.ConfigureLegendGroup(2, j, Legend.TextLabels(j))
         Next
         Legend.VLabColorSource = 0
         Legend.VLabWidthSource = 0
         Legend.NumVLab = 1
         ReDim Legend.ValueLabels2(Legend.NumVLab)
         For j = 0 To Legend.NumVLab
            PlotRenderer3.ConfigureLegendGroup(3, j, Legend.ValueLabels2(j))
         Next
         Legend.SLabColorSource = 0
         Legend.SLabUseActualSymSize = 1
         Legend.SLabDisplayAsSquares = 0
         Legend.NumSLab = 1
         ReDim Legend.SymbolLabels(Legend.NumSLab)
         For j = 0 To Legend.NumSLab
            PlotRenderer3.ConfigureLegendGroup(4, j, Legend.SymbolLabels(j))
         Next

         ' One user line slot. Only Line(1) is configured; Line(0) is allocated but left
         ' untouched.
         NumLines = 1
         ReDim Line(NumLines)
         For j = 1 To NumLines
            Line(j).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
         Next

         ' Data bars on all four X and Y axes start off.
         Axis(0).DataBar.Active = 0
         Axis(1).DataBar.Active = 0
         Axis(3).DataBar.Active = 0
         Axis(2).DataBar.Active = 0

         ' All six data lines start inactive. Indices 0 and 1 use style argument 0 and indices 2
         ' to 5 use 1, with otherwise identical black settings.
         With DataLine(0)
            .Active = 0
            .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
            .LineAddEnds.SetActive(0)
         End With
         With DataLine(1)
            .Active = 0
            .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
            .LineAddEnds.SetActive(0)
         End With
         With DataLine(2)
            .Active = 0
            .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
            .LineAddEnds.SetActive(0)
         End With
         With DataLine(3)
            .Active = 0
            .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
            .LineAddEnds.SetActive(0)
         End With
         With DataLine(4)
            .Active = 0
            .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
            .LineAddEnds.SetActive(0)
         End With
         With DataLine(5)
            .Active = 0
            .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
            .LineAddEnds.SetActive(0)
         End With

         ' Default bar fills by index: 0 blue, 1 red, 3 green, 2 yellow, 4 purple, 5 orange. All
         ' share a black outline.
         BlackArgb = Color.Black.ToArgb()
         BarFill.Reset(Color.Blue)
         DataBar(0).SetValues(0, BlackArgb, 0, 2, 1, BarFill, 0, 2, 10)
         BarFill.Reset(Color.Red)
         DataBar(1).SetValues(0, BlackArgb, 0, 2, 1, BarFill, 0, 2, 10)
         BarFill.Reset(Color.Green)
         DataBar(3).SetValues(0, BlackArgb, 0, 2, 1, BarFill, 0, 2, 10)
         BarFill.Reset(Color.Yellow)
         DataBar(2).SetValues(0, BlackArgb, 0, 2, 1, BarFill, 0, 2, 10)
         BarFill.Reset(Color.Purple)
         DataBar(4).SetValues(0, BlackArgb, 0, 2, 1, BarFill, 0, 2, 10)
         BarFill.Reset(Color.Orange)
         DataBar(5).SetValues(0, BlackArgb, 0, 2, 1, BarFill, 0, 2, 10)

         ' NoInt is 1 only for code 19.
         If SubType = 19 Then
            NoInt = 1
         Else
            NoInt = 0
         End If

         ' The regression line is on for codes 15, 16, 17, 19, 34 and 35.
         Select Case SubType
            Case 15, 16, 17, 19, 34, 35
               RegLine.Active = 1
            Case Else
               RegLine.Active = 0
         End Select
         RegLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         RegLine.LineAddEnds.SetActive(0)
         ' Default term options 4, 3 and 1. ApplyInputToPlot decodes them as 4 to (1,1), 3 to
         ' (1,0) and 1 to (0,0), which switches on the intercept, X and Z terms, so the default
         ' fit is Y = b1 + b2·X + b3·Z.
         RegLine.Option1 = 4
         RegLine.Option2 = 3
         RegLine.Option3 = 1
         RegLine.NumCalcs = 11

         RobRegM.Active = 0
         RobRegM.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         RobRegM.LineAddEnds.SetActive(0)
         RobRegM.Option1 = 0

         RobRegQ.Active = 0
         RobRegQ.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         RobRegQ.LineAddEnds.SetActive(0)
         RobRegQ.Option1 = 0

         LinRegXY.Active = 0
         LinRegXY.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Blue)
         LinRegXY.LineAddEnds.SetActive(0)
         LinRegXY.Option1 = 0

         OrthReg.Active = 0
         OrthReg.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.DarkGreen)
         OrthReg.LineAddEnds.SetActive(0)
         OrthReg.Option1 = 0

         ResidLine.Active = 0
         ResidLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         ResidLine.LineAddEnds.SetActive(1)

         Poly.Active = 0
         Poly.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         Poly.LineAddEnds.SetActive(0)
         ' Poly uses 200 calculation points with Option1 2.
         Poly.NumCalcs = 200
         Poly.Option1 = 2

         If SubType = 19 Then
            CLInd.Active = 1
         Else
            CLInd.Active = 0
         End If
         CLInd.Active = 0
         CLInd.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         CLInd.LineAddEnds.SetActive(0)
         ' The interval-type lines (CLInd, CLMean, ConBand, ProbEllipse) share 200 calculation
         ' points and an Alpha of 0.05.
         CLInd.NumCalcs = 200
         CLInd.Alpha = 0.05

         CLMean.Active = 0
         CLMean.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         CLMean.LineAddEnds.SetActive(0)
         CLMean.NumCalcs = 200
         CLMean.Alpha = 0.05

         ConBand.Active = 0
         ConBand.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Gray)
         ConBand.LineAddEnds.SetActive(0)
         ConBand.NumCalcs = 200
         ConBand.Alpha = 0.05

         ProbEllipse.Active = 0
         ProbEllipse.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Green)
         ProbEllipse.LineAddEnds.SetActive(0)
         ProbEllipse.NumCalcs = 200
         ProbEllipse.Alpha = 0.05

         ' Only code 19 turns on the individual-interval fill. Every other fill starts off, in
         ' yellow at transparency 80.
         If SubType = 19 Then
            CLIndFill.Active = _YesNo.Yes
         Else
            CLIndFill.Active = _YesNo.No
         End If
         CLIndFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         CLMeanFill.Active = _YesNo.No
         CLMeanFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         ConBandFill.Active = _YesNo.No
         ConBandFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         ProbEllipseFill.Active = _YesNo.No
         ProbEllipseFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         RegFill.Active = _YesNo.No
         RegFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         PolyFill.Active = _YesNo.No
         PolyFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         LoessFill.Active = _YesNo.No
         LoessFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         SplineFill.Active = _YesNo.No
         SplineFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         MedSmoothFill.Active = _YesNo.No
         MedSmoothFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         ConnFill.Active = _YesNo.No
         ConnFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)

         Loess.Active = 0
         Loess.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         Loess.LineAddEnds.SetActive(0)
         ' Loess defaults: 100 calculation points, Option1 40, Option2 1, Option3 0.
         Loess.NumCalcs = 100
         Loess.Option1 = 40
         Loess.Option2 = 1
         Loess.Option3 = 0

         MedSmooth.Active = 0
         MedSmooth.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         MedSmooth.LineAddEnds.SetActive(0)
         MedSmooth.NumCalcs = 200
         MedSmooth.Option1 = 5

         Spline.Active = 0
         Spline.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         Spline.LineAddEnds.SetActive(0)
         Spline.NumCalcs = 200
         Spline.Option1 = 0

         ' Connecting lines are on for RidgeReg, VIF, both connected subtypes and BoxCoxLambda.
         Select Case PlotSubType
            Case _PlotSubType.RidgeReg, _PlotSubType.VIF, _PlotSubType.ManyGroupsConnected,
                 _PlotSubType.OneGroupConnected, _PlotSubType.BoxCoxLambda
               ConnLine.Active = 1
            Case Else
               ConnLine.Active = 0
         End Select
         ConnLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
         ConnLine.LineAddEnds.SetActive(0)
         ConnLine.Option1 = 1

         ' Mean-plane lines and fills all start off. The X plane line uses style argument 1 and
         ' the Y and Z ones use 0.
         MeanPlaneXLine.Active = 0
         MeanPlaneXLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
         MeanPlaneXLine.LineAddEnds.SetActive(0)
         MeanPlaneYLine.Active = 0
         MeanPlaneYLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
         MeanPlaneYLine.LineAddEnds.SetActive(0)
         MeanPlaneZLine.Active = 0
         MeanPlaneZLine.Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
         MeanPlaneZLine.LineAddEnds.SetActive(0)
         MeanPlaneXFill.Active = _YesNo.No
         MeanPlaneXFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         MeanPlaneYFill.Active = _YesNo.No
         MeanPlaneYFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
         MeanPlaneZFill.Active = _YesNo.No
         MeanPlaneZFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)

         ' Default data ticks for all six slots, in the same 0, 1, 3, 2, 4, 5 order used
         ' elsewhere.
         DataTick(0).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
         DataTick(1).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
         DataTick(3).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
         DataTick(2).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
         DataTick(4).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
         DataTick(5).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)

         ' Axes 0, 2 and 4 are active and drawn; axes 1 and 3 are configured but hidden.
         ' ApplyInputToPlot reads Axis(3).Scale, Axis(0).Scale and Axis(4).Scale as the scales for
         ' X, Y and Z, so Scale 2 here changes how input values are read.
         With Axis(0)
            .Active = 1
            .CrossesAxis = StringTable.ReadString(564985)
            .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
            ' Only VIF switches the Y axes to Scale 2 with LogFormat 1. The X and depth axes below
            ' switch for both RidgeReg and VIF.
            If PlotSubType = _PlotSubType.VIF Then
               .Scale = 2
               .LogBaseId = 8
               .LogFormat = 1
            Else
               .Scale = 1
               .LogBaseId = 8
               .LogFormat = 0
            End If
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 1
         End With
         With Axis(1)
            .Active = 0
            .CrossesAxis = StringTable.ReadString(565016)
            .TickMajor.ConfigureDefault(0, 1, 3, 2, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
            If PlotSubType = _PlotSubType.VIF Then
               .Scale = 2
               .LogBaseId = 8
               .LogFormat = 1
            Else
               .Scale = 1
               .LogBaseId = 8
               .LogFormat = 0
            End If
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 0
         End With
         With Axis(3)
            .Active = 0
            .CrossesAxis = StringTable.ReadString(565016)
            .TickMajor.ConfigureDefault(0, 1, 3, 2, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
            Select Case PlotSubType
               Case _PlotSubType.RidgeReg, _PlotSubType.VIF
                  .Scale = 2
                  .LogBaseId = 8
                  .LogFormat = 1
               Case Else
                  .Scale = 1
                  .LogBaseId = 8
                  .LogFormat = 0
            End Select
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 0
         End With
         With Axis(2)
            .Active = 1
            .CrossesAxis = StringTable.ReadString(564985)
            .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
            Select Case PlotSubType
               Case _PlotSubType.RidgeReg, _PlotSubType.VIF
                  .Scale = 2
                  .LogBaseId = 8
                  .LogFormat = 1
               Case Else
                  .Scale = 1
                  .LogBaseId = 8
                  .LogFormat = 0
            End Select
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 1
         End With
         With Axis(4)
            .Active = 1
            .CrossesAxis = StringTable.ReadString(565047)
            .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
            .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
            Select Case PlotSubType
               Case _PlotSubType.RidgeReg, _PlotSubType.VIF
                  .Scale = 2
                  .LogBaseId = 8
                  .LogFormat = 1
               Case Else
                  .Scale = 1
                  .LogBaseId = 8
                  .LogFormat = 0
            End Select
            .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
            .LineAddEnds.SetActive(1)
            .Line.Active = 1
         End With

         ' Hidden axes 1 and 3 get the same label text as their visible partners 0 and 2, but with
         ' the label inactive.
         Axis(0).Label.InitNormalText10(1, StringTable.ReadString(207165))
         Axis(0).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank2, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Axis(1).Label.InitNormalText10(0, StringTable.ReadString(207165))
         Axis(1).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank2, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Axis(3).Label.InitNormalText10(0, StringTable.ReadString(564971))
         Axis(3).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank1, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Axis(2).Label.InitNormalText10(1, StringTable.ReadString(564971))
         Axis(2).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank1, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
         Axis(4).Label.InitNormalText10(1, StringTable.ReadString(565078))
         Axis(4).Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank3, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)

         ' Axis(0)'s reference settings are built in full and then cloned into Axis(1), which is
         ' switched off. This gives both Y axes the same tick setup.
         With Axis(0)
            .Ref.Active = 1
            .Ref.MajorType = 0
            .Ref.MajorCountIn = 5
            .Ref.MajorUnitIn = 10.0#
            .Ref.MajorUnitType = 1
            .Ref.MajorList = ""
            .Ref.MinorType = 0
            .Ref.MinorCountIn = 5
            .Ref.MinorList = ""
            .Ref.ExtendMinorTicks = 1
            .Ref.MinHold = ""
            .Ref.MaxHold = ""
            .Ref.MaxLineStr = ""
            .Ref.MaxRefPtStr = ""
            .Ref.MinLineStr = ""
            .Ref.MinRefPtStr = ""
            .Ref.Label.InitPlainText9(1, "")
            .Ref.Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank5, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
            .Ref.Format.SetDefaults(0)
            .Ref.Characters = 8
            .Ref.NumRefs = 0
            ' With NumRefs 0, both arrays have a single slot, index 0, which is cleared.
            ReDim .Ref.RefValue(.Ref.NumRefs)
            ReDim .Ref.RefLab(.Ref.NumRefs)
            .Ref.RefValue(0) = 0.0#
            .Ref.RefLab(0) = ""
         End With
         Axis(1).Ref = CType(Axis(0).Ref.Clone, RefStructure)
         Axis(1).Ref.Active = 0
         Axis(1).Ref.Label.Active = 0

         With Axis(2)
            .Ref.Active = 1
            .Ref.MajorType = 0
            .Ref.MajorCountIn = 5
            .Ref.MajorUnitIn = 10.0#
            .Ref.MajorUnitType = 1
            .Ref.MinorType = 0
            .Ref.MinorCountIn = 5
            .Ref.MinorList = ""
            .Ref.ExtendMinorTicks = 1
            .Ref.MinHold = ""
            .Ref.MaxHold = ""
            .Ref.MaxLineStr = ""
            .Ref.MaxRefPtStr = ""
            .Ref.MinLineStr = ""
            .Ref.MinRefPtStr = ""
            .Ref.Label.InitPlainText9(1, "")
            .Ref.Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank4, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
            .Ref.Format.SetDefaults(0)
            .Ref.Characters = 8
            .Ref.NumRefs = 0
            ReDim .Ref.RefValue(.Ref.NumRefs)
            ReDim .Ref.RefLab(.Ref.NumRefs)
            .Ref.RefValue(0) = 0.0#
            .Ref.RefLab(0) = ""
         End With
         ' The same copy-then-disable pattern pairs Axis(3) with Axis(2).
         Axis(3).Ref = CType(Axis(2).Ref.Clone, RefStructure)
         Axis(3).Ref.Active = 0
         Axis(3).Ref.Label.Active = 0

         With Axis(4)
            .Ref.Active = 1
            .Ref.MajorType = 0
            .Ref.MajorCountIn = 5
            .Ref.MajorUnitIn = 10.0#
            .Ref.MajorUnitType = 1
            .Ref.MinorType = 0
            .Ref.MinorCountIn = 5
            .Ref.MinorList = ""
            .Ref.ExtendMinorTicks = 1
            .Ref.MinHold = ""
            .Ref.MaxHold = ""
            .Ref.MaxLineStr = ""
            .Ref.MaxRefPtStr = ""
            .Ref.MinLineStr = ""
            .Ref.MinRefPtStr = ""
            .Ref.Label.InitPlainText9(1, "")
            .Ref.Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank6, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
            .Ref.Format.SetDefaults(0)
            .Ref.Characters = 8
            .Ref.NumRefs = 0
            ReDim .Ref.RefValue(.Ref.NumRefs)
            ReDim .Ref.RefLab(.Ref.NumRefs)
            .Ref.RefValue(0) = 0.0#
            .Ref.RefLab(0) = ""
         End With
         ' Reasserts that the depth axis reference settings and their label are active.
         Axis(4).Ref.Active = 1
         Axis(4).Ref.Label.Active = 1

         ' Y axes use grid preset 0; X and depth axes use preset 1. Major gridlines are then
         ' forced on for the three visible axes 0, 2 and 4.
         Axis(0).GridMajor.ApplyPreset(0)
         Axis(0).GridMinor.ApplyPreset(0)
         Axis(1).GridMajor.ApplyPreset(0)
         Axis(1).GridMinor.ApplyPreset(0)
         Axis(3).GridMajor.ApplyPreset(1)
         Axis(3).GridMinor.ApplyPreset(1)
         Axis(2).GridMajor.ApplyPreset(1)
         Axis(2).GridMinor.ApplyPreset(1)
         Axis(4).GridMajor.ApplyPreset(1)
         Axis(4).GridMinor.ApplyPreset(1)
         Axis(0).GridMajor.Active = 1
         Axis(2).GridMajor.Active = 1
         Axis(4).GridMajor.Active = 1

         ' Walls 0, 2 and 5 are visible in white and the rest hidden. Walls do not auto-hide.
         AutoHideWalls = _YesNo.No
         Wall(0).ResetDefaults(_YesNo.Yes, Color.White)
         Wall(1).ResetDefaults(_YesNo.No, Color.White)
         Wall(2).ResetDefaults(_YesNo.Yes, Color.White)
         Wall(3).ResetDefaults(_YesNo.No, Color.White)
         Wall(4).ResetDefaults(_YesNo.No, Color.White)
         Wall(5).ResetDefaults(_YesNo.Yes, Color.White)
         LightingScheme = ChartBuilder.LightingSchemeKind.Level1
         UseCustomLightColor = _YesNo.No
         CustomLightColor.Reset(Color.Gray)
         ' Only the middle strip, the one attached to Axes(0) in BuildChart, is visible by
         ' default, in beige.
         FillStrip(0).ResetDefaults(_YesNo.No, Color.Beige)
         FillStrip(1).ResetDefaults(_YesNo.Yes, Color.Beige)
         FillStrip(2).ResetDefaults(_YesNo.No, Color.Beige)
         Layout3D.ResetDefaults(True)
         ' Marks the settings as not yet drawn.
         PlotDrawn = False
      End Sub

      ''' <summary>
      ''' Restores settings from a string written by SaveSettings. Ten or fewer items fall back to
      ''' defaults for the current PlotSubType. Otherwise each item is consumed in exactly the order
      ''' SaveSettings appends them, so any field added to one method must be added at the same
      ''' position in the other. Fields the string does not carry, such as ExtraLines and
      ''' NumExtraLines, keep whatever they held before.
      ''' </summary>
      Friend Sub LoadSettings(ByVal InString As String)
         Dim Items() As String
         Dim g, NumRead, j As Integer

         Items = New String() {StringTable.ReadString(2962)}
         ' The split uses the same delimiter SaveSettings writes. NumRead decides between the
         ' fallback and a full parse.
         NumRead = SeriesModule.SplitByString(InString, GlobalSettings.LocalizedTextThree, Items)
         If NumRead <= 10 Then
            ApplyPlotSubType(PlotSubType)
         Else
            ' Reading starts at Items(1) for Version, the first field SaveSettings writes. j is
            ' advanced before every read, so each field takes exactly one item.
            j = 0
            ' Arrays are reallocated the same way ApplyPlotSubType does it, so the parse calls
            ' below have elements to fill.
            PlotRenderer3.ResetAxisParams(4, Axis)
            Legend.InitializeMargins()
            Labs.InitializeExtended()
            PlotData.AllocateArrays()
            ReDim DataBar(5)
            ReDim DataLine(5)
            ReDim DataTick(5)
            ReDim Wall(5)
            ReDim FillStrip(2)
            j += 1
            Version = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            NumItems = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            NumLines = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            NumSyms = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            NumSymRefs = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            NoInt = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            ' Axes are read in the order 0, 1, 3, 2, 4, matching the write order in SaveSettings
            ' rather than numeric order.
            Axis(0).LoadFromString(Items(j))
            j += 1
            Axis(1).LoadFromString(Items(j))
            j += 1
            Axis(3).LoadFromString(Items(j))
            j += 1
            Axis(2).LoadFromString(Items(j))
            j += 1
            Axis(4).LoadFromString(Items(j))
            j += 1
            DataLabel.Parse(Items(j))
            j += 1
            DataLabelPosition = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            FrameDataLabels = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            DataBar(0).Parse(Items(j))
            j += 1
            DataBar(1).Parse(Items(j))
            j += 1
            DataBar(3).Parse(Items(j))
            j += 1
            DataBar(2).Parse(Items(j))
            j += 1
            DataBar(4).Parse(Items(j))
            j += 1
            DataBar(5).Parse(Items(j))
            j += 1
            DataTick(0).Deserialize(Items(j))
            j += 1
            DataTick(1).Deserialize(Items(j))
            j += 1
            DataTick(3).Deserialize(Items(j))
            j += 1
            DataTick(2).Deserialize(Items(j))
            j += 1
            DataTick(4).Deserialize(Items(j))
            j += 1
            DataTick(5).Deserialize(Items(j))
            j += 1
            AutoHideWalls = CType(CInt(NumberParser2.ParseNumericText(Items(j))), _YesNo)
            j += 1
            Wall(0).Deserialize(Items(j))
            j += 1
            Wall(1).Deserialize(Items(j))
            j += 1
            Wall(3).Deserialize(Items(j))
            j += 1
            Wall(2).Deserialize(Items(j))
            j += 1
            Wall(4).Deserialize(Items(j))
            j += 1
            Wall(5).Deserialize(Items(j))
            j += 1
            LightingScheme = CType(CInt(NumberParser2.ParseNumericText(Items(j))), ChartBuilder.LightingSchemeKind)
            j += 1
            UseCustomLightColor = CType(CInt(NumberParser2.ParseNumericText(Items(j))), _YesNo)
            j += 1
            CustomLightColor.Parse(Items(j))
            j += 1
            FillStrip(0).Deserialize(Items(j))
            j += 1
            FillStrip(1).Deserialize(Items(j))
            j += 1
            FillStrip(2).Deserialize(Items(j))
            j += 1
            Layout3D.ParseLine(Items(j))
            ' Line is sized by the NumLines just read, and then that many items are consumed.
            ' PaintListBoxOrder later consumes NumPaintListBoxOrder + 1 items. With the defaults 1
            ' and 48, these loops take 1 and 49 items, so the positions of everything after them
            ' depend on those counts.
            ReDim Line(NumLines)
            For g = 1 To NumLines
               j += 1
               Line(g).Load(Items(j))
            Next
            j += 1
            Labs.ParseFiveTitles(Items(j))
            j += 1
            ' The legend parse takes extra arguments 3 and 17 alongside the item.
            Legend.LoadLegend(3, Items(j), 17)
            ReDim PaintListBoxOrder(NumPaintListBoxOrder)
            For g = 0 To NumPaintListBoxOrder
               j += 1
               PaintListBoxOrder(g) = CInt(NumberParser2.ParseNumericText(Items(j)))
            Next
            j += 1
            PlotData.Parse(Items(j))
            j += 1
            CLInd.Parse(Items(j))
            j += 1
            CLMean.Parse(Items(j))
            j += 1
            ConBand.Parse(Items(j))
            j += 1
            ConnLine.Parse(Items(j))
            j += 1
            DataLine(0).Parse(Items(j))
            j += 1
            DataLine(1).Parse(Items(j))
            j += 1
            DataLine(2).Parse(Items(j))
            j += 1
            DataLine(3).Parse(Items(j))
            j += 1
            DataLine(4).Parse(Items(j))
            j += 1
            DataLine(5).Parse(Items(j))
            j += 1
            RegLine.Parse(Items(j))
            j += 1
            LinRegXY.Parse(Items(j))
            j += 1
            Loess.Parse(Items(j))
            j += 1
            MeanPlaneXLine.Parse(Items(j))
            j += 1
            MeanPlaneYLine.Parse(Items(j))
            j += 1
            MeanPlaneZLine.Parse(Items(j))
            j += 1
            MeanPlaneXFill.Parse(Items(j))
            j += 1
            MeanPlaneYFill.Parse(Items(j))
            j += 1
            MeanPlaneZFill.Parse(Items(j))
            j += 1
            MedSmooth.Parse(Items(j))
            j += 1
            OrthReg.Parse(Items(j))
            j += 1
            Poly.Parse(Items(j))
            j += 1
            ProbEllipse.Parse(Items(j))
            j += 1
            ResidLine.Parse(Items(j))
            j += 1
            RobRegM.Parse(Items(j))
            j += 1
            RobRegQ.Parse(Items(j))
            j += 1
            Spline.Parse(Items(j))
            j += 1
            CLIndFill.Parse(Items(j))
            j += 1
            CLMeanFill.Parse(Items(j))
            j += 1
            ConBandFill.Parse(Items(j))
            j += 1
            ProbEllipseFill.Parse(Items(j))
            j += 1
            RegFill.Parse(Items(j))
            j += 1
            PolyFill.Parse(Items(j))
            j += 1
            LoessFill.Parse(Items(j))
            j += 1
            SplineFill.Parse(Items(j))
            j += 1
            MedSmoothFill.Parse(Items(j))
            j += 1
            ConnFill.Parse(Items(j))
            j += 1
            Symbols.Deserialize(Items(j))
            j += 1
            ExtraSymbols.Deserialize(Items(j))
            j += 1
            ' Xfactor and Yfactor are the only render-time fields that are saved and restored.
            Xfactor = CDbl(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            Yfactor = CDbl(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            Limits.Deserialize(Items(j))
            j += 1
            Line45.Parse(Items(j))
            j += 1
            Line45Fill.Parse(Items(j))
            j += 1
            ' The three Line45 fill integers close the string, in the order active, direction,
            ' transparency.
            Line45FillActive = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            Line45FillDirection = CInt(NumberParser2.ParseNumericText(Items(j)))
            j += 1
            Line45FillTransparency = CInt(NumberParser2.ParseNumericText(Items(j)))
         End If
      End Sub

      ''' <summary>
      ''' Writes the settings as one string. Version comes first with no leading delimiter and each
      ''' later field is prefixed with the delimiter. It appends 93 + NumLines +
      ''' NumPaintListBoxOrder fields at this level, 142 with the defaults. PlotSubType and the
      ''' other render-time fields are not written, so the reader must know the subtype separately.
      ''' </summary>
      Friend Function SaveSettings() As String
         Dim Delim, Result As String
         Dim g As Integer

         Delim = GlobalSettings.LocalizedTextThree
         ' Numbers are written with default ToString formatting, which for Double follows the
         ' current culture.
         Result = Version.ToString
         Result = Result & Delim & NumItems.ToString
         Result = Result & Delim & NumLines.ToString
         Result = Result & Delim & NumPaintListBoxOrder.ToString
         Result = Result & Delim & NumSyms.ToString
         Result = Result & Delim & NumSymRefs.ToString
         Result = Result & Delim & NoInt.ToString
         ' The axis, bar, tick and wall orders here must mirror LoadSettings exactly.
         Result = Result & Delim & Axis(0).Serialize()
         Result = Result & Delim & Axis(1).Serialize()
         Result = Result & Delim & Axis(3).Serialize()
         Result = Result & Delim & Axis(2).Serialize()
         Result = Result & Delim & Axis(4).Serialize()
         Result = Result & Delim & DataLabel.Serialize()
         Result = Result & Delim & DataLabelPosition.ToString
         Result = Result & Delim & DataLabelOverrideColor.ToString
         Result = Result & Delim & FrameDataLabels.ToString
         Result = Result & Delim & DataBar(0).Serialize()
         Result = Result & Delim & DataBar(1).Serialize()
         Result = Result & Delim & DataBar(3).Serialize()
         Result = Result & Delim & DataBar(2).Serialize()
         Result = Result & Delim & DataBar(4).Serialize()
         Result = Result & Delim & DataBar(5).Serialize()
         Result = Result & Delim & DataTick(0).Serialize()
         Result = Result & Delim & DataTick(1).Serialize()
         Result = Result & Delim & DataTick(3).Serialize()
         Result = Result & Delim & DataTick(2).Serialize()
         Result = Result & Delim & DataTick(4).Serialize()
         Result = Result & Delim & DataTick(5).Serialize()
         Result = Result & Delim & CInt(AutoHideWalls).ToString
         Result = Result & Delim & Wall(0).Serialize()
         Result = Result & Delim & Wall(1).Serialize()
         Result = Result & Delim & Wall(3).Serialize()
         Result = Result & Delim & Wall(2).Serialize()
         Result = Result & Delim & Wall(4).Serialize()
         Result = Result & Delim & Wall(5).Serialize()
         Result = Result & Delim & CInt(LightingScheme).ToString
         Result = Result & Delim & CInt(UseCustomLightColor).ToString
         Result = Result & Delim & CustomLightColor.Serialize()
         Result = Result & Delim & FillStrip(0).Serialize()
         Result = Result & Delim & FillStrip(1).Serialize()
         Result = Result & Delim & FillStrip(2).Serialize()
         Result = Result & Delim & Layout3D.ToDelimitedString()
         ' Only Line(1) to Line(NumLines) are written, matching the loop that reads them back.
         For g = 1 To NumLines
            Result = Result & Delim & Line(g).Serialize()
         Next
         Result = Result & Delim & Labs.SerializeFiveTitles()
         Result = Result & Delim & Legend.ToFingerprint()
         ' Writes NumPaintListBoxOrder + 1 entries, from 0 through the bound inclusive.
         For g = 0 To NumPaintListBoxOrder
            Result = Result & Delim & PaintListBoxOrder(g).ToString
         Next
         Result = Result & Delim & PlotData.ToDelimitedString()
         Result = Result & Delim & CLInd.Serialize()
         Result = Result & Delim & CLMean.Serialize()
         Result = Result & Delim & ConBand.Serialize()
         Result = Result & Delim & ConnLine.Serialize()
         Result = Result & Delim & DataLine(0).Serialize()
         Result = Result & Delim & DataLine(1).Serialize()
         Result = Result & Delim & DataLine(2).Serialize()
         Result = Result & Delim & DataLine(3).Serialize()
         Result = Result & Delim & DataLine(4).Serialize()
         Result = Result & Delim & DataLine(5).Serialize()
         Result = Result & Delim & RegLine.Serialize()
         Result = Result & Delim & LinRegXY.Serialize()
         Result = Result & Delim & Loess.Serialize()
         Result = Result & Delim & MeanPlaneXLine.Serialize()
         Result = Result & Delim & MeanPlaneYLine.Serialize()
         Result = Result & Delim & MeanPlaneZLine.Serialize()
         Result = Result & Delim & MeanPlaneXFill.Serialize()
         Result = Result & Delim & MeanPlaneYFill.Serialize()
         Result = Result & Delim & MeanPlaneZFill.Serialize()
         Result = Result & Delim & MedSmooth.Serialize()
         Result = Result & Delim & OrthReg.Serialize()
         Result = Result & Delim & Poly.Serialize()
         Result = Result & Delim & ProbEllipse.Serialize()
         Result = Result & Delim & ResidLine.Serialize()
         Result = Result & Delim & RobRegM.Serialize()
         Result = Result & Delim & RobRegQ.Serialize()
         Result = Result & Delim & Spline.Serialize()
         Result = Result & Delim & CLIndFill.Serialize()
         Result = Result & Delim & CLMeanFill.Serialize()
         Result = Result & Delim & ConBandFill.Serialize()
         Result = Result & Delim & ProbEllipseFill.Serialize()
         Result = Result & Delim & RegFill.Serialize()
         Result = Result & Delim & PolyFill.Serialize()
         Result = Result & Delim & LoessFill.Serialize()
         Result = Result & Delim & SplineFill.Serialize()
         Result = Result & Delim & MedSmoothFill.Serialize()
         Result = Result & Delim & ConnFill.Serialize()
         Result = Result & Delim & Symbols.Serialize()
         Result = Result & Delim & ExtraSymbols.Serialize()
         Result = Result & Delim & Xfactor.ToString
         Result = Result & Delim & Yfactor.ToString
         Result = Result & Delim & Limits.Serialize()
         Result = Result & Delim & Line45.Serialize()
         Result = Result & Delim & Line45Fill.Serialize()
         Result = Result & Delim & Line45FillActive.ToString
         Result = Result & Delim & Line45FillDirection.ToString
         Result = Result & Delim & Line45FillTransparency.ToString
         Return Result
      End Function

   End Structure  'ScatterPlot3DType

   ''' <summary>
   ''' Input for one 3D scatter plot: the saved settings string, the plot parameters and the data
   ''' rows. XYZData is read from index 1 to Params.NumRows.
   ''' </summary>
   <Serializable()>
   Structure ScatterPlot3DInType
      Implements ICloneable
      Dim Version As Integer
      Dim InString As String
      Dim Params As SpInParmsType
      Dim XYZData() As PlotArrayType

      ''' <summary>
      ''' Return a deep Clone of this Struct.  
      ''' </summary>
      ''' <returns>an Object that needs to be CType() to the Struct type</returns>
      ''' <remarks></remarks>
      Friend Function Clone() As Object Implements System.ICloneable.Clone
         ' Deep copy in the same style as ScatterPlot3DType.Clone. Parameters and each row are
         ' cloned, and a Nothing row array stays Nothing.
         Dim Temp As New ScatterPlot3DInType

         'Basic types or structures containing only basic types can be copied directly
         Temp.Version = Version
         Temp.InString = InString
         Temp.Params = CType(Params.Clone, SpInParmsType)

         If XYZData IsNot Nothing Then
            Dim U1 As Integer = XYZData.GetUpperBound(0)
            Dim i As Integer
            ReDim Temp.XYZData(U1)
            For i = 0 To U1
               Temp.XYZData(i) = CType(XYZData(i).Clone, PlotArrayType)
            Next
         End If
         Return Temp
      End Function

   End Structure  'ScatterPlot3DInType

   ''' <summary>
   ''' Renders a plot off-screen and saves it as PNG to SP.MetaFileName. The parameters and row
   ''' array are copied into a local input value first, so the label text ApplyInputToPlot writes
   ''' into Params goes to that copy rather than to SP's variable.
   ''' </summary>
   Public Sub SaveScatterPlotImage(ByRef SP As SpInParmsType, ByRef Dat() As PlotArrayType, ByRef Out2 As String)
      Dim SPL As ScatterPlot3DInType
      Dim plt3dType As ScatterPlot3DType  'Holds all plot info
      Dim plt3dChart As NChartControl


      SPL.Params = CType(SP.Clone, SpInParmsType)
      ' Array.Clone makes a new array object; it is a shallow copy of the elements.
      SPL.XYZData = CType(Dat.Clone, PlotArrayType())
      SPL.InString = Out2

      ' The subtype must be set before LoadSettings, because a short or empty Out2 falls back to
      ' ApplyPlotSubType(PlotSubType).
      plt3dType.PlotSubType = CType(SP.PlotSubType, _PlotSubType)
      plt3dType.LoadSettings(Out2)

      ' A fresh control that is never shown; it serves only as the render target for the export.
      plt3dChart = New NChartControl

      'Build Chart
      ApplyInputToPlot(SPL, plt3dType, plt3dChart)
      ' Sizing is done after the chart is built so it can measure the content; PlotWidth and
      ' PlotHeight are read right after.
      ChartBuilder.FitChartToContent(plt3dType.PlotData, plt3dType.Legend, plt3dType.PlotWidth, plt3dType.PlotHeight, plt3dChart, True)

      Dim hRes As Integer = CInt(GlobalSettings.CurrentUserInfo.DpiX)
      Dim vRes As Integer = CInt(GlobalSettings.CurrentUserInfo.DpiY)
      Dim Height As Integer = plt3dType.PlotHeight
      Dim Width As Integer = plt3dType.PlotWidth
      ' A nonzero LineWidth setting multiplies both resolution and pixel size by 4. For example,
      ' 96 dpi and 600×400 become 384 dpi and 2400×1600, keeping the same physical size at four
      ' times the detail.
      If GlobalSettings.LineWidth <> 0 Then
         hRes = hRes * 4
         vRes = vRes * 4
         Height = Height * 4
         Width = Width * 4
      End If

      ' NResolution receives the vertical value first, then the horizontal.
      plt3dChart.ImageExporter.SaveToFile(SPL.Params.MetaFileName, New NSize(Width, Height), New NResolution(vRes, hRes),
         New NPngImageFormat())
   End Sub

   ''' <summary>
   ''' Draws a plot into an existing control. It works on clones of both inputs, so the caller's
   ''' values are untouched and every attempt starts from the same state.
   ''' </summary>
   Public Sub BuildScatterChart(ByRef plt3dType As ScatterPlot3DType, ByRef plt3dData As ScatterPlot3DInType,
                                ByRef plt3dChart As NChartControl, ByVal LayoutChart As Boolean)
      'Lays out Scatter Plot 3D data and draws plot.

      Dim j = 0
702:
      ' Retry loop: j counts attempts. On an exception the chart is cleared, its surface reset and
      ' its tools re-added, and control jumps back to the label while j is below 5. That allows
      ' five attempts in all. After the fifth failure the exception is dropped and the method
      ' still resumes layout and refreshes with whatever the chart holds.
      Try
         j += 1
         plt3dChart.SuspendLayout()
         plt3dChart.Clear()
         ChartBuilder.SetRenderSurface(plt3dData.Params.NumRows, plt3dChart)

         'This works for plotting controls (zoom and rotation)
         Dim SelectorTool = plt3dChart.Controller.Tools.Add(New NSelectorTool())
         Dim TrackballTool = plt3dChart.Controller.Tools.Add(New NTrackballTool())

         ' ApplyInputToPlot rewrites PlotSubType, flags, axis ranges and label text in its
         ' arguments. Passing clones keeps those edits out of the caller's values.
         Dim PCTypeTemp = CType(plt3dType.Clone, ScatterPlot3DType)
         Dim SPL3DTemp = CType(plt3dData.Clone, ScatterPlot3DInType)

         'Get Chart
         ApplyInputToPlot(SPL3DTemp, PCTypeTemp, plt3dChart)

         If LayoutChart = True Then
            ' Fitting reads PlotData, Legend and the size fields from the caller's plt3dType, not
            ' from the clone used for drawing.
            ChartBuilder.FitChartToContent(plt3dType.PlotData, plt3dType.Legend, plt3dType.PlotWidth, plt3dType.PlotHeight, plt3dChart, True)

         End If

      Catch ex As Exception

         With plt3dChart
            .Clear()
            ChartBuilder.SetRenderSurface(plt3dData.Params.NumRows, plt3dChart)

            'This works for plotting controls (zoom and rotation)
            Dim SelectorTool = .Controller.Tools.Add(New NSelectorTool())
            Dim TrackballTool = .Controller.Tools.Add(New NTrackballTool())
         End With
         If j < 5 Then GoTo 702   '5 Trials need to be made before failing.

      End Try
      plt3dChart.ResumeLayout()
      plt3dChart.Refresh()

   End Sub

   ''' <summary>
   ''' Turns input rows and settings into chart-ready state. It sets subtype and flags, prepares
   ''' axes, scans rows into per-group accumulators, computes group means, optionally fits a
   ''' per-group regression of Y on X and Z, sets axis data ranges, fills label templates and legend
   ''' visibility, and finally calls BuildChart. It writes label text into plt3dData.Params and many
   ''' fields of plt3dType, which is why both callers pass copies.
   ''' </summary>
   Public Sub ApplyInputToPlot(ByRef plt3dData As ScatterPlot3DInType, ByRef plt3dType As ScatterPlot3DType,
                               ByRef plt3dChart As NChartControl)
      plt3dType.PlotData.InitializeOrientation()
      plt3dType.PlotSubType = CType(plt3dData.Params.PlotSubType, _PlotSubType)
      ' ShowAlpha values other than 0 and 1 leave both flags as they already were.
      Select Case plt3dData.Params.ShowAlpha
         Case 0
            plt3dType.AlphaFlag = 1
            plt3dType.NoIntFlag = 1
         Case 1
            plt3dType.AlphaFlag = 0
            plt3dType.NoIntFlag = 0
      End Select
      plt3dType.Alpha_In = plt3dData.Params.Alpha
      plt3dType.NoInt_In = plt3dData.Params.NoInt

      ' When PathHelper.IsEmptyName returns nonzero, the name is passed to StrTrim before MFName
      ' copies it.
      If PathHelper.IsEmptyName(plt3dData.Params.MetaFileName) <> 0 Then PathHelper.StrTrim(plt3dData.Params.MetaFileName)
      plt3dType.MFName = plt3dData.Params.MetaFileName

      Dim x1worksheet, wt As Double
      Dim G1 As Graphics
      Dim CurGroup, NumGroups As Integer
      Dim PlotVal() As PlotArrayType
      Dim nData, NumSubjects As Integer
      Dim GStats() As LegendStructures.GroupStatistics
      Dim GValues As GroupCounter
      Dim SubjectCount(), Subjects() As Integer
      Dim XScaleTemp, BarWidth As Double
      Dim labelworksheet As String
      Dim DataOut As Boolean = False
      Dim wtworksheet, Xmax, Xmin As Double
      Dim x1ok, y1ok, z1ok As Boolean
      Dim XSum(), YSum() As Double
      Dim XMaxPlot, XMinPlot, YMaxPlot, YMinPlot, ZMaxPlot, ZMinPlot As Double
      Dim XScale, YScale, ZScale As Integer
      Dim X, Y, Z As Double
      Dim xx, yy, zz As Double
      Dim Ymax, Ymin, Zmax, Zmin As Double
      Dim i, j, L As Integer
      Dim SubjectCode As Boolean
      Dim p1, p2, p3, p4, p5, p6, NumTerms, K As Integer
      Dim prev As Integer
      Dim Scratch() As Double
      Dim Det As Double
      Dim Rank As Integer
      Dim Resid, SSE2, SumSqY, SumY As Double
      Dim X2(,), XX2(,), XY2(,) As Double
      Dim Beta(), Y2() As Double

      ' Labels are applied first. The pairs are then synced, Axis(3) with Axis(0) and Axis(2) with
      ' Axis(1), before each axis loads its own parameters.
      AxisHelper.ApplyAxisLabels(plt3dType.Axis, plt3dData.Params.Labels)

      PlotFormFactory.SyncOppositeAxes(plt3dType.Axis(3), plt3dType.Axis(0))
      PlotFormFactory.SyncOppositeAxes(plt3dType.Axis(2), plt3dType.Axis(1))

      AxisScaling.LoadAxisParams(3, plt3dType.Axis(3))
      AxisScaling.LoadAxisParams(2, plt3dType.Axis(2))
      AxisScaling.LoadAxisParams(0, plt3dType.Axis(0))
      AxisScaling.LoadAxisParams(1, plt3dType.Axis(1))
      AxisScaling.LoadAxisParams(4, plt3dType.Axis(4))

      plt3dType.PlotData.NumGroups = plt3dData.Params.NumGroups
      ' Only this many groups get names from the input; the count is capped at the global default.
      ' For example, with a cap of 10 and 12 groups, groups 1 to 10 are named and group 10 gets
      ' extra text appended, while groups 11 and 12 keep their earlier text.
      NumGroups = SpecialFunctions.Min(GlobalSettings.DefaultStartIndex, plt3dType.PlotData.NumGroups)

      ' GStats is sized 0 to NumGroups and used from 1. Each group's per-point arrays are sized to
      ' NumRows, so any single group can hold every row.
      ReDim GStats(plt3dType.PlotData.NumGroups)
      GValues.Id2 = 0

      For i = 1 To NumGroups
         plt3dType.Symbols.Group(i).Text = plt3dData.Params.GroupName(i)
         If plt3dType.PlotData.NumGroups > GlobalSettings.DefaultStartIndex AndAlso i = GlobalSettings.DefaultStartIndex Then plt3dType.Symbols.Group(i).Text &=
            StringTable.ReadString(393449)
      Next i

      ' GroupStatistics fields serve as accumulators. WordCount counts accepted points.
      ' CharPositions, CharWidths and Ascents store each point's X, Y and Z. SpaceWidth,
      ' TrackingWidth and MaxWidth sum X, Y and Z. WordWidths later holds the six regression
      ' coefficients.
      For i = 1 To plt3dType.PlotData.NumGroups
         With GStats(i)
            .WordCount = 0
            .SpaceWidth = 0
            .TrackingWidth = 0
            .MaxWidth = 0
            ReDim .WordWidths(6)
            ReDim .CharPositions(plt3dData.Params.NumRows)
            ReDim .CharWidths(plt3dData.Params.NumRows)
            ReDim .Ascents(plt3dData.Params.NumRows)
         End With
      Next i

      ReDim XSum(plt3dType.PlotData.NumGroups)
      ReDim YSum(plt3dType.PlotData.NumGroups)

      nData = 0
      XScaleTemp = 0
      BarWidth = 0
      ' PlotVal collects accepted rows compactly at indices 1 to nData.
      ReDim PlotVal(plt3dData.Params.NumRows)
      XScale = plt3dType.Axis(3).Scale
      YScale = plt3dType.Axis(0).Scale
      ZScale = plt3dType.Axis(4).Scale
      XMinPlot = plt3dType.Axis(2).Ref.MinPlot
      YMinPlot = plt3dType.Axis(0).Ref.MinPlot
      ZMinPlot = plt3dType.Axis(4).Ref.MinPlot
      XMaxPlot = plt3dType.Axis(2).Ref.MaxPlot
      YMaxPlot = plt3dType.Axis(0).Ref.MaxPlot
      ZMaxPlot = plt3dType.Axis(4).Ref.MaxPlot
      ' Extremes start at ±1e308 so the first accepted value replaces them.
      Xmin = 1.0E+308
      Xmax = -1.0E+308
      Ymin = 1.0E+308
      Ymax = -1.0E+308
      Zmin = 1.0E+308
      Zmax = -1.0E+308
      NumSubjects = 0

      ReDim Subjects(plt3dData.Params.NumRows)
      ReDim SubjectCount(plt3dData.Params.NumRows)
      For i = 1 To plt3dData.Params.NumRows
         SubjectCount(i) = 0
      Next i

      For j = 1 To plt3dData.Params.NumRows

         ' Each coordinate is read with the scale of its own axis: X with Axis(3), Y with Axis(0),
         ' Z with Axis(4). The ok flags report whether the read succeeded.
         PlotRenderer3.TryReadValue(plt3dData.XYZData(j).X, XScale, X, x1ok)
         PlotRenderer3.TryReadValue(plt3dData.XYZData(j).Y, YScale, Y, y1ok)
         PlotRenderer3.TryReadValue(plt3dData.XYZData(j).Z, ZScale, Z, z1ok)

         ' Weight and frequency are fixed at 1, so the wt test always passes and every fully
         ' readable row counts once.
         wtworksheet = 1.0#
         x1worksheet = 1.0#
         wt = 1.0#
         labelworksheet = plt3dData.XYZData(j).Text
         ' A row is skipped entirely when any of its three coordinates fails to read: it is not
         ' counted, not grouped and not used for the ranges.
         If x1ok And y1ok And z1ok And wt > 0.0# Then
            nData = nData + 1
            XScaleTemp = XScaleTemp + x1worksheet
            BarWidth = BarWidth + x1worksheet * wtworksheet
            GValues.Id2 = nData
            With PlotVal(nData)
               .X = X
               .Y = Y
               .Z = Z
               .F = x1worksheet
               .W = wtworksheet
               .Text = labelworksheet
               .XScaled = CDbl(.X)
               .YScaled = CDbl(.Y)
               .ZScaled = CDbl(.Z)
               xx = .XScaled
               yy = .YScaled
               zz = .ZScaled
               ' Any nonzero subject sets DataOut. Codes are then stored as absolute values and
               ' counted by linear search. For example, subjects 3, -3 and 5 give Subjects {3, 5}
               ' with counts 2 and 1.
               .Subject = plt3dData.XYZData(j).Subject
               If .Subject <> 0 Then DataOut = True
               .Subject = Math.Abs(.Subject)
               SubjectCode = False
               For i = 1 To NumSubjects
                  If Subjects(i) = .Subject Then
                     SubjectCode = True
                     SubjectCount(i) = CInt(SubjectCount(i) + x1worksheet)
                     Exit For
                  End If
               Next

               If SubjectCode = False Then
                  NumSubjects = NumSubjects + 1
                  Subjects(NumSubjects) = .Subject
                  SubjectCount(NumSubjects) = CInt(SubjectCount(NumSubjects) + x1worksheet)
               End If
               ' The row's Group value indexes GStats directly, so it must lie between 0 and
               ' PlotData.NumGroups.
               .Group = plt3dData.XYZData(j).Group
               CurGroup = .Group
               ' A coordinate exactly equal to -1.7E+308 keeps the point out of the group
               ' accumulators, but the point still updates the minima and maxima below.
               If Not xx = -1.7E+308 And Not yy = -1.7E+308 And Not zz = -1.7E+308 Then
                  L = .Group
                  With GStats(.Group)
                     .WordCount += 1
                     .CharPositions(.WordCount) = xx
                     .CharWidths(.WordCount) = yy
                     .Ascents(.WordCount) = zz
                     .SpaceWidth += xx * wt
                     .TrackingWidth += yy * wt
                     .MaxWidth += zz * wt
                  End With
               End If
               If X > Xmax Then Xmax = X
               If X < Xmin Then Xmin = X
               If Y > Ymax Then Ymax = Y
               If Y < Ymin Then Ymin = Y
               If Z > Zmax Then Zmax = Z
               If Z < Zmin Then Zmin = Z
            End With
         End If
      Next j
      ' With no accepted rows, each range becomes one unit wide starting at the last value read.
      ' When NumRows is 0, X, Y and Z are still 0, giving ranges 0 to 1.
      If nData = 0 Then
         Xmin = X
         Xmax = X + 1.0#
         Ymin = Y
         Ymax = Y + 1.0#
         Zmin = Z
         Zmax = Z + 1.0#
      End If

      ' Group means are sums divided by point counts. A group with no accepted points gives 0/0,
      ' which for Double is NaN in VB rather than an exception.
      For i = 1 To plt3dType.PlotData.NumGroups
         With GStats(i)
            .ParagraphMinScale = .SpaceWidth / .WordCount
            .ParagraphMaxScale = .TrackingWidth / .WordCount
            .TotalHeight = .MaxWidth / .WordCount
         End With
      Next i

      ' The fit runs when the regression line, its fill or the residual line is switched on.
      If plt3dType.RegLine.Active <> 0 Or
         plt3dType.RegFill.Active <> _YesNo.No Or plt3dType.ResidLine.Active <> 0 Then
         Dim ncoef(6) As Integer
         ' Three options give six term flags: Option1 gives p1 (intercept) and p2 (X), Option2
         ' gives p3 (Z) and p4 (X·Z), Option3 gives p5 (X²) and p6 (Z²). A zero option takes the
         ' default 4, 3 or 1. With the defaults NumTerms is 3.
         Call DecodeRegressionOption(plt3dType.RegLine.Option1, p1, p2, 4)
         Call DecodeRegressionOption(plt3dType.RegLine.Option2, p3, p4, 3)
         Call DecodeRegressionOption(plt3dType.RegLine.Option3, p5, p6, 1)
         NumTerms = p1 + p2 + p3 + p4 + p5 + p6
         If NumTerms > 0 Then
            For i = 1 To plt3dType.PlotData.NumGroups

               With GStats(i)
                  ' X2 is the design matrix, one row per point and one column per enabled term.
                  ' The helper calls below combine it with itself and with Y2, invert the square
                  ' result and multiply, leaving the coefficients in Scratch in column order.
                  ReDim X2(.WordCount, NumTerms)
                  ReDim Y2(.WordCount)
                  ReDim XX2(NumTerms, NumTerms)
                  ReDim XY2(NumTerms, NumTerms)
                  ReDim Beta(NumTerms)
                  .ParagraphIndex = NumTerms
                  For j = 1 To .WordCount
                     Y2(j) = .CharWidths(j)
                     ' K numbers the columns in the fixed term order, skipping disabled terms.
                     ' With the default flags, each row is [1, x, z].
                     K = 0
                     If p1 Then
                        K = K + 1
                        X2(j, K) = 1.0#
                     End If
                     If p2 Then
                        K = K + 1
                        X2(j, K) = .CharPositions(j)
                     End If
                     If p3 Then
                        K = K + 1
                        X2(j, K) = .Ascents(j)
                     End If
                     If p4 Then
                        K = K + 1
                        X2(j, K) = .CharPositions(j) * .Ascents(j)
                     End If
                     If p5 Then
                        K = K + 1
                        X2(j, K) = .CharPositions(j) * .CharPositions(j)
                     End If
                     If p6 Then
                        K = K + 1
                        X2(j, K) = .Ascents(j) * .Ascents(j)
                     End If

                  Next
                  prev = 1
                  MatrixPrintHelpers.MultiplyMatricesSum(prev, .WordCount, NumTerms, NumTerms, X2, X2, XX2)
                  prev = 1
                  MatrixPrintHelpers.MultiplyVectorByMatrix(prev, .WordCount, NumTerms, X2, Y2, Beta)
                  prev = 0
                  MatrixPrintHelpers.InvertWithRank(prev, XX2, XY2, NumTerms, Det, Rank, GlobalSettings.ChartScale)
                  ReDim Scratch(NumTerms)
                  prev = 1
                  MatrixPrintHelpers.MultiplyVectorByMatrix(prev, NumTerms, NumTerms, XY2, Beta, Scratch)
                  ' Coefficients go into fixed slots 1 to 6 by term, whatever terms are enabled.
                  ' Disabled slots get 0, so the residual formula below can always sum all six
                  ' terms.
                  ReDim .WordWidths(6)
                  K = 0
                  ' Builds the equation text from the Y label, each formatted coefficient and the
                  ' matching X or Z term names, using string-table separators.
                  .Text2 = plt3dData.Params.Labels.LabelY & StringTable.ReadString(566560)
                  If p1 Then
                     K = K + 1
                     .WordWidths(1) = Scratch(K)
                     .Text2 = .Text2 & ListSamples.FormatNumberValue(.WordWidths(1), StringTable.ReadString(571286)) &
                        StringTable.ReadString(293499)
                  Else
                     .WordWidths(1) = 0.0#
                  End If
                  If p2 Then
                     K = K + 1
                     .WordWidths(2) = Scratch(K)
                     .Text2 = .Text2 & ListSamples.FormatNumberValue(.WordWidths(2), StringTable.ReadString(571286)) &
                        StringTable.ReadString(195739) & plt3dData.Params.Labels.LabelX & StringTable.ReadString(293499)
                  Else
                     .WordWidths(2) = 0.0#
                  End If
                  If p3 Then
                     K = K + 1
                     .WordWidths(3) = Scratch(K)
                     .Text2 = .Text2 & ListSamples.FormatNumberValue(.WordWidths(3), StringTable.ReadString(571286)) &
                        StringTable.ReadString(195739) & plt3dData.Params.Labels.LabelZ & StringTable.ReadString(293499)
                  Else
                     .WordWidths(3) = 0.0#
                  End If
                  If p4 Then
                     K = K + 1
                     .WordWidths(4) = Scratch(K)
                     .Text2 = .Text2 & ListSamples.FormatNumberValue(.WordWidths(4), StringTable.ReadString(571286)) &
                        StringTable.ReadString(195739) & plt3dData.Params.Labels.LabelX & StringTable.ReadString(195739) &
                        plt3dData.Params.Labels.LabelZ & StringTable.ReadString(293499)
                  Else
                     .WordWidths(4) = 0.0#
                  End If
                  If p5 Then
                     K = K + 1
                     .WordWidths(5) = Scratch(K)
                     .Text2 = .Text2 & ListSamples.FormatNumberValue(.WordWidths(5), StringTable.ReadString(571286)) &
                        StringTable.ReadString(195739) & plt3dData.Params.Labels.LabelX & StringTable.ReadString(571299)
                  Else
                     .WordWidths(5) = 0.0#
                  End If
                  If p6 Then
                     K = K + 1
                     .WordWidths(6) = Scratch(K)
                     .Text2 = .Text2 & ListSamples.FormatNumberValue(.WordWidths(6), StringTable.ReadString(571286)) &
                        StringTable.ReadString(195739) & plt3dData.Params.Labels.LabelZ & StringTable.ReadString(571308)
                  Else
                     .WordWidths(6) = 0.0#
                  End If
                  ' After trimming, a trailing character equal to string-table entry 393449 is
                  ' removed and the text is trimmed again.
                  .Text2 = Trim(.Text2)
                  If Right(.Text2, 1) = StringTable.ReadString(393449) Then
                     .Text2 = Left(.Text2, .Text2.Length - 1)
                     .Text2 = Trim(.Text2)
                  End If
                  .Text2 = Replace(.Text2, StringTable.ReadString(571311), StringTable.ReadString(493431))
                  ' One group replaces LabelM and Model with its equation. With several groups,
                  ' each is appended with its group name, and a separator follows every group
                  ' except the last.
                  If plt3dType.PlotData.NumGroups = 1 Then
                     plt3dData.Params.Labels.LabelM = .Text2
                     plt3dData.Params.Labels.Model = .Text2
                  Else
                     plt3dData.Params.Labels.LabelM = plt3dData.Params.Labels.LabelM & plt3dData.Params.GroupName(i) &
                        StringTable.ReadString(437982) & .Text2 &
                        If(i < plt3dType.PlotData.NumGroups, StringTable.ReadString(199251), "")
                     plt3dData.Params.Labels.Model = plt3dData.Params.Labels.LabelM
                  End If

                  ' R² is 1 − SSE / (ΣY² − (ΣY)²/n). For Y = 1, 2, 3 with a perfect fit: SSE = 0,
                  ' ΣY² = 14, ΣY = 6, n = 3, so the denominator is 2 and R² = 1. If every Y in a
                  ' group is equal, the denominator is 0 and Double division yields NaN or
                  ' infinity.
                  SSE2 = 0.0#
                  SumSqY = 0.0#
                  SumY = 0.0#
                  For j = 1 To .WordCount
                     Resid = Y2(j) - (.WordWidths(1) + .CharPositions(j) * .WordWidths(2) + .Ascents(j) * .WordWidths(3) +
                        .CharPositions(j) * .Ascents(j) * .WordWidths(4) + .CharPositions(j) * .CharPositions(j) * .WordWidths(5) +
                        .Ascents(j) * .Ascents(j) * .WordWidths(6))
                     SSE2 += Resid * Resid
                     SumSqY += Y2(j) * Y2(j)
                     SumY += Y2(j)
                  Next

                  .LineWidth2 = 1.0# - SSE2 / (SumSqY - SumY * SumY / .WordCount)
                  If plt3dType.PlotData.NumGroups = 1 Then
                     plt3dData.Params.Labels.LabelR = ListSamples.FormatNumberValue(.LineWidth2, StringTable.ReadString(571286))
                  Else
                     plt3dData.Params.Labels.LabelR = plt3dData.Params.Labels.LabelR & plt3dData.Params.GroupName(i) &
                        StringTable.ReadString(437982) &
                        ListSamples.FormatNumberValue(.LineWidth2, StringTable.ReadString(571286)) &
                        If(i < plt3dType.PlotData.NumGroups, StringTable.ReadString(193492), "")
                  End If
               End With
            Next i
         End If
      End If

      ' Both X axes share the X data range and are scaled as a pair, the Y axes likewise, while
      ' the depth axis is paired with itself.
      plt3dType.PlotData.PointCount = nData
      plt3dType.PlotData.LogScale(plt3dType.PlotData.IndexX) = plt3dType.Axis(3).Scale
      plt3dType.Axis(3).Ref.DataMax = Xmax
      plt3dType.Axis(3).Ref.DataMin = Xmin
      plt3dType.Axis(2).Ref.DataMax = Xmax
      plt3dType.Axis(2).Ref.DataMin = Xmin
      PlotFormFactory.ApplyAxisScale(plt3dType.Axis(3), plt3dType.Axis(2), Xmin, Xmax, True)
      PlotRenderer3.ComputeAxisRange(plt3dType.Axis(3))
      PlotRenderer3.ComputeAxisRange(plt3dType.Axis(2))
      plt3dType.Axis(0).Ref.DataMax = Ymax
      plt3dType.Axis(0).Ref.DataMin = Ymin
      plt3dType.Axis(1).Ref.DataMax = Ymax
      plt3dType.Axis(1).Ref.DataMin = Ymin
      plt3dType.PlotData.LogScale(plt3dType.PlotData.IndexY) = plt3dType.Axis(0).Scale
      PlotFormFactory.ApplyAxisScale(plt3dType.Axis(0), plt3dType.Axis(1), Ymin, Ymax, True)
      plt3dType.Axis(4).Ref.DataMax = Zmax
      plt3dType.Axis(4).Ref.DataMin = Zmin
      PlotFormFactory.ApplyAxisScale(plt3dType.Axis(4), plt3dType.Axis(4), Zmin, Zmax, True)

      ReDim Preserve PlotVal(nData)

      ' Templates are filled after the fit, so the Params they receive already carry the equation
      ' and R² text written above.
      PlotRenderer3.FillTemplateText(plt3dType.Axis(3).Label, plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Axis(2).Label, plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Axis(0).Label, plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Axis(1).Label, plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Axis(4).Label, plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title1(2), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title2(2), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title1(3), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title2(3), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title1(0), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title2(0), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title1(1), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title2(1), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title1(4), plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Labs.Title2(4), plt3dData.Params)

      For i = 1 To plt3dType.Labs.NumComments
         PlotRenderer3.FillTemplateText(plt3dType.Labs.Comments(i), plt3dData.Params)
      Next
      PlotRenderer3.FillTemplateText(plt3dType.Legend.Label, plt3dData.Params)
      PlotRenderer3.FillTemplateText(plt3dType.Legend.Label2, plt3dData.Params)
      ' Y and depth ranges are computed only now; the X axes were computed right after their
      ' scaling.
      PlotRenderer3.ComputeAxisRange(plt3dType.Axis(0))
      PlotRenderer3.ComputeAxisRange(plt3dType.Axis(1))
      PlotRenderer3.ComputeAxisRange(plt3dType.Axis(4))

      ForestPlotRenderer.MeasureAxisLabels(plt3dType.Axis(2), G1, 0.0#)
      ForestPlotRenderer.MeasureAxisLabels(plt3dType.Axis(3), G1, 0.0#)
      ForestPlotRenderer.MeasureAxisLabels(plt3dType.Axis(0), G1, 0.0#)
      ForestPlotRenderer.MeasureAxisLabels(plt3dType.Axis(1), G1, 0.0#)
      ForestPlotRenderer.MeasureAxisLabels(plt3dType.Axis(4), G1, 0.0#)
      ' Both branches mark groups 1 to NumGroups as shown. Legend visibility is then updated with
      ' the real group count, or with 1 when IndPlots is nonzero.
      If plt3dData.Params.IndPlots = 0 Then
         For i = 1 To NumGroups
            plt3dType.Legend.GroupLabels(i).ShowGroup = True
         Next i
         LegendLayout.UpdateGroupLegendVisibility(NumGroups, False, plt3dType.Legend)
      Else
         For i = 1 To NumGroups
            plt3dType.Legend.GroupLabels(i).ShowGroup = True
         Next i
         LegendLayout.UpdateGroupLegendVisibility(1, False, plt3dType.Legend)
      End If

      ' GStats, now holding means and coefficients, goes to BuildChart for the scatter series,
      ' mean planes and regression surfaces.
      BuildChart(plt3dData, plt3dType, GStats, plt3dChart)

   End Sub

   ''' <summary>
   ''' Configures the first chart of the control. The steps run in order: background and titles,
   ''' axis scales and then anchors, mean planes and walls, strips, scatter series and regression
   ''' surfaces, legend, panel arrangement, lighting and projection.
   ''' </summary>
   Public Sub BuildChart(ByRef plt3dData As ScatterPlot3DInType, ByRef plt3dType As ScatterPlot3DType,
                         ByRef GStats() As LegendStructures.GroupStatistics,
                         ByRef plt3dChart As NChartControl)
      'Adds in markers
      Dim plt3dCh = plt3dChart.Charts(0)

      ChartBuilder.ApplyBackground(plt3dType.PlotData, plt3dCh, plt3dChart)

      ' DLabs has slots 0 to 4, of which 1 to 4 are filled. The Title1(3) and Title2(3) lines are
      ' applied as disabled and the Title1(2) and Title2(2) lines as enabled, and the array is
      ' passed later to ArrangeChartPanels.
      Dim DLabs(4) As NLabel
      ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Disabled, plt3dType.Labs.Title1(3), DLabs(1), plt3dChart)
      ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Disabled, plt3dType.Labs.Title2(3), DLabs(2), plt3dChart)
      ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Enabled, plt3dType.Labs.Title2(2), DLabs(4), plt3dChart)
      ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Enabled, plt3dType.Labs.Title1(2), DLabs(3), plt3dChart)

      'Axis for chart 1
      Dim TempAxis As StandardAxis
      ' y carries this module's axis index with each chart axis: 0 primary Y, 1 secondary Y, 2
      ' primary X, 3 secondary X, 4 depth. Every axis uses clip mode 2.
      Dim y As Integer = 0
      TempAxis = StandardAxis.PrimaryY
      ChartBuilder.ConfigureScaleAxis(y, plt3dType.Axis(0), plt3dCh.Axes(TempAxis), CType(2, AxisClipMode))

      y = 1
      TempAxis = StandardAxis.SecondaryY
      ChartBuilder.ConfigureScaleAxis(y, plt3dType.Axis(1), plt3dCh.Axes(TempAxis), CType(2, AxisClipMode))

      y = 2
      TempAxis = StandardAxis.PrimaryX
      ChartBuilder.ConfigureScaleAxis(y, plt3dType.Axis(2), plt3dCh.Axes(TempAxis), CType(2, AxisClipMode))

      y = 3
      TempAxis = StandardAxis.SecondaryX
      ChartBuilder.ConfigureScaleAxis(y, plt3dType.Axis(3), plt3dCh.Axes(TempAxis), CType(2, AxisClipMode))

      y = 4
      TempAxis = StandardAxis.Depth
      ChartBuilder.ConfigureScaleAxis(y, plt3dType.Axis(4), plt3dCh.Axes(TempAxis), CType(2, AxisClipMode))

      ' Anchors are set only after all five scales are configured, because each anchor call
      ' receives the whole Axes collection.
      y = 0
      TempAxis = StandardAxis.PrimaryY
      ChartBuilder.ConfigureAxisAnchor(y, plt3dType.Axis(0), plt3dCh.Axes(TempAxis), plt3dCh.Axes)

      y = 1
      TempAxis = StandardAxis.SecondaryY
      ChartBuilder.ConfigureAxisAnchor(y, plt3dType.Axis(1), plt3dCh.Axes(TempAxis), plt3dCh.Axes)

      y = 2
      TempAxis = StandardAxis.PrimaryX
      ChartBuilder.ConfigureAxisAnchor(y, plt3dType.Axis(2), plt3dCh.Axes(TempAxis), plt3dCh.Axes)

      y = 3
      TempAxis = StandardAxis.SecondaryX
      ChartBuilder.ConfigureAxisAnchor(y, plt3dType.Axis(3), plt3dCh.Axes(TempAxis), plt3dCh.Axes)

      y = 4
      TempAxis = StandardAxis.Depth
      ChartBuilder.ConfigureAxisAnchor(y, plt3dType.Axis(4), plt3dCh.Axes(TempAxis), plt3dCh.Axes)

      ChartBuilder.ApplyMeanPlanes(plt3dType, GStats, plt3dCh)
      ChartBuilder.ApplyWallSettings(plt3dType.AutoHideWalls, plt3dType.Wall, plt3dCh)

      ' Strips are reached late-bound. StripAxis is an Object, and CallByName reads two property
      ' names from the string table to get the strip collection. AddScaleStrip then adds the
      ' style, and the same path writes the collection back.
      Dim StripAxis As Object
      Dim Strips As NScaleStripStyleCollection

      StripAxis = plt3dCh.Axes(2)
      Strips = CType(CallByName(CallByName(StripAxis, StringTable.ReadString(564665), CallType.Get),
                                StringTable.ReadString(564700), CallType.Get), NScaleStripStyleCollection)
      ChartBuilder.AddScaleStrip(0, plt3dType.FillStrip(0), Strips)
      CallByName(CallByName(StripAxis, StringTable.ReadString(564665), CallType.Get),
                 StringTable.ReadString(564700), CallType.Let, Strips)

      StripAxis = plt3dCh.Axes(0)
      Strips = CType(CallByName(CallByName(StripAxis, StringTable.ReadString(564665), CallType.Get),
                                StringTable.ReadString(564700), CallType.Get), NScaleStripStyleCollection)
      ChartBuilder.AddScaleStrip(1, plt3dType.FillStrip(1), Strips)
      CallByName(CallByName(StripAxis, StringTable.ReadString(564665), CallType.Get),
                 StringTable.ReadString(564700), CallType.Let, Strips)

      StripAxis = plt3dCh.Axes(4)
      Strips = CType(CallByName(CallByName(StripAxis, StringTable.ReadString(564665), CallType.Get),
                                StringTable.ReadString(564700), CallType.Get), NScaleStripStyleCollection)
      ChartBuilder.AddScaleStrip(2, plt3dType.FillStrip(2), Strips)
      CallByName(CallByName(StripAxis, StringTable.ReadString(564665), CallType.Get),
                 StringTable.ReadString(564700), CallType.Let, Strips)

      ' The series must exist before the legend is configured, because ConfigureScatterLegend
      ' reads plt3dCh.Series.
      ChartBuilder.BuildScatterSeries(plt3dData, plt3dType, GStats, plt3dCh)
      ChartBuilder.BuildRegressionSurfaces(plt3dData, plt3dType, GStats, plt3dCh)

      ChartBuilder.ConfigureScatterLegend(plt3dData.Params, plt3dType.PlotData.NumGroups, plt3dType.Symbols, plt3dType.Legend,
                                          plt3dCh.Series, plt3dChart.Legends(0))

      ChartBuilder.ArrangeChartPanels(plt3dType.Legend, plt3dCh, DLabs, plt3dChart.Legends(0), plt3dChart)
      ChartBuilder.ApplyLightModel(plt3dType.LightingScheme, plt3dType.UseCustomLightColor, plt3dType.CustomLightColor.
                                   SolidColor,
                                   plt3dCh.LightModel)
      ' Projection comes last, using Layout3D with the flag False.
      ChartBuilder.ApplyProjectionSettings(plt3dType.Layout3D, False, plt3dCh)

   End Sub

   ''' <summary>
   ''' Fills the input with random sample rows: NumGroups × NumPointsPerGroup in all, numbered from
   ''' 1 and grouped in order. For example, 3 groups of 10 give rows 1 to 30, and element 0 of
   ''' XYZData stays default. Group names are a string-table prefix plus the group number, and each
   ''' row's text is its row number.
   ''' </summary>
   Public Sub GenerateGridData(ByRef D As ChartBuilder.DataLimits3DType, ByRef prev As ScatterPlot3DInType)
      prev.Params.NumGroups = D.NumGroups
      prev.Params.NumRows = D.NumGroups * D.NumPointsPerGroup
      prev.Params.Labels.LoadLabels()
      ReDim prev.XYZData(prev.Params.NumRows)

      With D
         Dim XMin As Double = D.XMin
         Dim XMax As Double = D.XMax
         Dim XIntsOnly As Integer = D.XIntsOnly
         Dim YMin As Double = D.YMin
         Dim YMax As Double = D.YMax
         Dim YIntsOnly As Integer = D.YIntsOnly
         Dim ZMin As Double = D.ZMin
         Dim ZMax As Double = D.ZMax
         Dim ZIntsOnly As Integer = D.ZIntsOnly
         Dim i, j, k As Integer
         Dim iMin As Integer
         ReDim prev.Params.GroupName(D.NumGroups)
         k = 0
         For j = 1 To D.NumGroups
            prev.Params.GroupName(j) = StringTable.ReadString(62041) & j.ToString
            For i = 1 To D.NumPointsPerGroup
               k += 1
               If i = 1 Then iMin = k
               With prev.XYZData(k)
                  .Group = j
                  ' X uses the same range for every group. Y and Z are split into bands: group j
                  ' of N draws from YMin + YMax/N·(j−1) up to YMax/N·j. With YMin 0, YMax 10 and 3
                  ' groups, the bands are 0 to 3.33, 3.33 to 6.67 and 6.67 to 10.
                  .X = PlotFormFactory.GenerateRandomValue(XMin, XMax, XIntsOnly <> 0)
                  .Y = PlotFormFactory.GenerateRandomValue(YMin + YMax / D.NumGroups * (j - 1), YMax / D.NumGroups * j, YIntsOnly <> 0)
                  .Z = PlotFormFactory.GenerateRandomValue(ZMin + ZMax / D.NumGroups * (j - 1), ZMax / D.NumGroups * j, ZIntsOnly <> 0)
                  .F = 1
                  .W = 1
                  .Text = k.ToString
               End With
            Next i
         Next j
      End With
   End Sub

   ''' <summary>
   ''' Maps an option code to two on/off flags: 1 gives (0,0), 2 gives (0,1), 3 gives (1,0) and 4
   ''' gives (1,1), which is the code minus one in binary with Op1 as the high bit. Zero is replaced
   ''' by Default_In first. Any other value leaves Op1 and Op2 unchanged, so in ApplyInputToPlot,
   ''' where they start at 0, such terms stay off.
   ''' </summary>
   Public Sub DecodeRegressionOption(ByVal Option_In As Integer, ByRef Op1 As Integer, ByRef Op2 As Integer, ByVal Default_In As Integer)
      If Option_In = 0 Then Option_In = Default_In
      Select Case Option_In

         Case 1
            Op1 = 0 : Op2 = 0
         Case 2
            Op1 = 0 : Op2 = 1
         Case 3
            Op1 = 1 : Op2 = 0
         Case 4
            Op1 = 1 : Op2 = 1
      End Select
   End Sub

End Module
End Namespace
