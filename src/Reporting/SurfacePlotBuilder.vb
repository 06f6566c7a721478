' Holds the settings for a 3D surface plot and turns scattered X/Y/Z points into a gridded mesh
' surface on a chart control. SetDefaults or LoadFromText fills a SurfacePlot3DType, and
' SerializeToString writes the same fields in the order LoadFromText reads them back.
' SaveSurfacePlotImage and RenderChart both call BuildSurfacePlot. It keeps the rows that fall
' inside all three axis ranges, sets each axis's data range and fills the label templates. It then
' calls ZRange, which interpolates the kept points onto a square grid, and BuildChart, which adds
' the mesh, symbols, projection, legend, lighting and view. Axis 0 is the vertical value axis,
' axes 2 and 3 span X, and axis 4 is depth; axes 1 and 3 are the secondary copies of 0 and 2.
Imports System.Math
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Module SurfacePlotBuilder

#Region "SurfacePlot3d Structures"

        ''' <summary>
        ''' Complete settings for one surface plot: axes, titles, legend, walls, strips, lighting,
        ''' gradient, surface lines, contour projection and the interpolation controls
        ''' GradientResolution, ObsPerGridPt and SmoothFactor. Arrays such as Line and
        ''' PaintListBoxOrder are paired with count fields (NumLines, NumPaintListBoxOrder) that
        ''' give their upper bound; serialization walks the count rather than the array length.
        ''' </summary>
        <Serializable()> _
        Public Structure SurfacePlot3DType
            Implements ICloneable
            Public Version As Int32
            Public Axis() As AxisParmsType
            Public Labs As TitlesStructure
            Public ContourLimits As ContourRenderer.ContourDataLimitsType
            Public NumExtraLines As Int32
            Public ExtraSymbols As SymbolGroupsStructure
            Public ExtraLines() As ExtraLineStructure
            Public ExtraLineAddEnds() As LineAddEndsType
            Public Line() As ActiveLineStructure
            Public Legend As LegendType
            ''' <summary>
            ''' Held by reference; Clone copies the reference, so a copy and its source point to the
            ''' same Metafile object.
            ''' </summary>
            Public MF As System.Drawing.Imaging.Metafile
            Public MFName As String
            Public NoInt As Int32
            Public NumItems As Int32
            Public NumLines As Int32
            Public NumPaintListBoxOrder As Int32
            Public NumSyms As Int32
            Public NumSymRefs As Int32
            ''' <summary>
            ''' Holds NumPaintListBoxOrder + 1 entries (indices 0 to NumPaintListBoxOrder
            ''' inclusive); SetDefaults fills it with 0, 1, 2, … in order.
            ''' </summary>
            Public PaintListBoxOrder() As Int32
            Public PlotData As ContourRenderer.ContourPlotDataType
            Public Wall() As ChartBuilder.WallStyle
            Public AutoHideWalls As _YesNo
            Public LightingScheme As ChartBuilder.LightingSchemeKind
            Public UseCustomLightColor As _YesNo
            Public CustomLightColor As FillStructure
            Public FillStrip() As ChartBuilder.WallStyle
            Public Layout3D As ChartBuilder.Layout3DSettings
            Public ShowGradientFill As _YesNo
            Public GradientFill As GradientStructure
            Public GradientTransparency As Int32
            Public SmoothGradient As _YesNo
            Public SmoothShading As _YesNo
            Public SurfaceZonesType As SurfaceZonesKind
            Public ShowSurfaceLines As _YesNo
            Public SurfaceLineType As SurfaceLineKind
            Public SurfaceLineColorFromGradient As _YesNo
            Public ShowContourProjection As _YesNo
            Public ContourProjectionType As ContourProjectionKind
            Public DataSymbols As SymbolGroupsStructure
            Public SurfaceLine As LineGroupsStructure
            Public NumZones As Int32
            Public GradientResolution As Int32
            ''' <summary>
            ''' Cap on how many ranked sample points ZRange blends into each grid node; the cap is
            ''' lowered to the sample count when fewer points are present.
            ''' </summary>
            Public ObsPerGridPt As Int32
            ''' <summary>
            ''' Exponent applied to the squared distance in ZRange, so a value of 2 weights each
            ''' point by 1/d^4.
            ''' </summary>
            Public SmoothFactor As Double
            Public PlotSubType As _PlotSubType
            Public PlotWidth As Int32
            Public PlotHeight As Int32

            ''' <summary>
            ''' Builds an independent copy. Each array is rebuilt element by element through the
            ''' element's own Clone, nested structures are cloned, and plain values are assigned. An
            ''' array that is Nothing stays Nothing in the copy. Every field declared above is
            ''' copied here, so a new field must also be added to this method or copies will
            ''' silently carry its default value.
            ''' </summary>
            Friend Function Clone() As Object Implements ICloneable.Clone

                Dim P As SurfacePlot3DType

                P.Version = Version

                ' GetUpperBound keeps the source's exact bound, including an unused slot 0, so
                ' index-based loops elsewhere see the same layout.
                If Axis IsNot Nothing Then
                    Dim N As Int32 = Axis.GetUpperBound(0)
                    ReDim P.Axis(N)
                    For i As Int32 = 0 To N
                        P.Axis(i) = CType(Axis(i).Clone, AxisParmsType)
                    Next
                End If

                If Wall IsNot Nothing Then
                    Dim N As Int32 = Wall.GetUpperBound(0)
                    ReDim P.Wall(N)
                    For i As Int32 = 0 To N
                        P.Wall(i) = CType(Wall(i).Clone, ChartBuilder.WallStyle)
                    Next
                End If

                P.AutoHideWalls = AutoHideWalls
                P.LightingScheme = LightingScheme
                P.UseCustomLightColor = UseCustomLightColor
                P.CustomLightColor = CType(CustomLightColor.Clone, FillStructure)

                If FillStrip IsNot Nothing Then
                    Dim N As Int32 = FillStrip.GetUpperBound(0)
                    ReDim P.FillStrip(N)
                    For i As Int32 = 0 To N
                        P.FillStrip(i) = CType(FillStrip(i).Clone, ChartBuilder.WallStyle)
                    Next
                End If

                P.Layout3D = CType(Layout3D.Clone, ChartBuilder.Layout3DSettings)
                P.ShowGradientFill = ShowGradientFill
                P.GradientFill = CType(GradientFill.Clone, GradientStructure)
                P.GradientTransparency = GradientTransparency
                P.SmoothGradient = SmoothGradient
                P.SmoothShading = SmoothShading
                P.SurfaceZonesType = SurfaceZonesType
                P.NumZones = NumZones

                P.ShowSurfaceLines = ShowSurfaceLines
                P.SurfaceLineType = SurfaceLineType
                P.SurfaceLine = CType(SurfaceLine.Clone, LineGroupsStructure)
                P.SurfaceLineColorFromGradient = SurfaceLineColorFromGradient

                P.DataSymbols = CType(DataSymbols.Clone, SymbolGroupsStructure)
                P.ShowContourProjection = ShowContourProjection

                P.ContourProjectionType = ContourProjectionType

                P.GradientResolution = GradientResolution
                P.ObsPerGridPt = ObsPerGridPt
                P.SmoothFactor = SmoothFactor

                P.ContourLimits = CType(ContourLimits.Clone, ContourRenderer.ContourDataLimitsType)

                P.ExtraSymbols = CType(ExtraSymbols.Clone, SymbolGroupsStructure)

                If ExtraLines IsNot Nothing Then
                    Dim N As Int32 = ExtraLines.GetUpperBound(0)
                    ReDim P.ExtraLines(N)
                    For i As Int32 = 0 To N
                        P.ExtraLines(i) = CType(ExtraLines(i).Clone, ExtraLineStructure)
                    Next
                End If

                If ExtraLineAddEnds IsNot Nothing Then
                    Dim N As Int32 = ExtraLineAddEnds.GetUpperBound(0)
                    ReDim P.ExtraLineAddEnds(N)
                    For i As Int32 = 0 To N
                        P.ExtraLineAddEnds(i) = CType(ExtraLineAddEnds(i).Clone, LineAddEndsType)
                    Next
                End If

                If Line IsNot Nothing Then
                    Dim N As Int32 = Line.GetUpperBound(0)
                    ReDim P.Line(N)
                    For i As Int32 = 0 To N
                        P.Line(i) = CType(Line(i).Clone, ActiveLineStructure)
                    Next
                End If

                P.Labs = CType(Labs.Clone, TitlesStructure)

                P.Legend = CType(Legend.Clone, LegendType)

                ' Only the reference is copied, so disposing the metafile through either structure
                ' affects both.
                P.MF = MF
                P.MFName = MFName

                P.NumExtraLines = NumExtraLines
                P.NoInt = NoInt
                P.NumItems = NumItems
                P.NumLines = NumLines
                P.NumPaintListBoxOrder = NumPaintListBoxOrder

                P.NumSyms = NumSyms
                P.NumSymRefs = NumSymRefs

                If PaintListBoxOrder IsNot Nothing Then
                    ' Cloning an Int32 array copies the values themselves, so changing the copy's
                    ' order never alters the source.
                    P.PaintListBoxOrder = CType(PaintListBoxOrder.Clone, Int32())
                End If

                P.PlotData = CType(PlotData.Clone, ContourRenderer.ContourPlotDataType)

                P.PlotSubType = PlotSubType
                P.PlotHeight = PlotHeight
                P.PlotWidth = PlotWidth
                Return P
            End Function

            ''' <summary>
            ''' Resets every setting to the built-in defaults for plot subtype PSub. The subtype
            ''' decides which axes start on scale 2, the scale ZRange treats as a power of LogBaseId
            ''' + 2. Allocation comes first: the axis, legend, title and plot-data setup calls and
            ''' the ReDims below must run before any element is configured.
            ''' </summary>
            Friend Sub SetDefaults(ByVal PSub As Int32)
                PlotSubType = PSub
                ' Axis(0) through Axis(4) are indexed directly below, so this setup has to run
                ' before any of them is touched.
                PlotRenderer3.ResetAxisParams(4, Axis)
                Legend.InitializeMargins()
                Labs.InitializeExtended()
                Dim dum As Object = PlotData.InitArrays()
                ' Six walls (0 to 5) and three fill strips (0 to 2); BuildChart attaches strip 0,
                ' 1 and 2 to chart axes 2, 0 and 4 respectively.
                ReDim Wall(5)
                ReDim FillStrip(2)

                ContourLimits.Reset()

                ' 48 gives 49 entries (0 to 48), each set to its own index, so the default paint
                ' order is the identity order.
                NumPaintListBoxOrder = 48
                ReDim PaintListBoxOrder(NumPaintListBoxOrder)
                Dim symbolSource As Int32
                For i As Int32 = 0 To NumPaintListBoxOrder
                    PaintListBoxOrder(i) = i
                Next
                ' Slots 0 to 1000 are preallocated for extra lines and their end settings;
                ' NumExtraLines, not the array length, says how many are in use.
                ReDim ExtraLines(1000)
                ReDim ExtraLineAddEnds(1000)
                With PlotData
                    .DataWidth = 500
                    .DataHeight = 500
                    .BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
                    .BackgroundFrameAddEnds.SetActive(0)
                    .BackgroundFill.Reset(Color.White)
                    .InteriorFill.Reset(Color.White)
                    .BackgroundTransparency = 0
                    .InteriorTransparency = 0
                    .ShowBackgroundFill = 1
                    .ShowBackgroundFrame = 0
                    .ShowInteriorFill = 1
                End With

                ExtraSymbols.Reset(1, _ObjectNumType.One, symbolSource, 1, Color.Red, 100.0F, 1, 140, 80)
                ' NumSyms sizes the legend's GroupOrder and GroupLabels arrays below, so it must
                ' be set before the Legend block.
                NumSyms = GlobalSettings.DefaultStartIndex

                PlotData.Margin(3) = 10
                PlotData.Margin(2) = 10
                PlotData.Margin(0) = 10
                PlotData.Margin(1) = 10

                ' Title1(3) and Title2(3) are the titles BuildChart passes as Titles(1) and
                ' Titles(2). Only Title1 is initialised with a leading 1; Title2 gets 0.
                With Labs.Title1(3)
                    .InitNormalText11(1, StringTable.ReadString(564964))
                End With
                Labs.Title1(3).SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)

                With Labs.Title2(3)
                    .InitNormalText11(0, StringTable.ReadString(230843))
                End With
                Labs.Title2(3).SetJustifiedLayout(ChartBuilder.LabelTarget.Rank0, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)

                ' Applied after both titles are set up so the centring sees their final text and
                ' layout.
                LabelSetup.ApplyCenteredTitles(Labs)

                With Legend
                    .Active = 1
                    .NumColumns = 0
                    .EntryDirection = 0
                    ' NumEntryOrder 3 gives four entries, 0 to 3, each mapped to itself.
                    .NumEntryOrder = 3
                    ReDim .EntryOrder(.NumEntryOrder)
                    For i As Int32 = 0 To .NumEntryOrder
                        .EntryOrder(i) = i
                    Next
                    .Fill.Reset(Color.White)
                    .Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Gray)
                    .FrameAddEnds.SetActive(0)
                    .Label.InitNormalText10(1, StringTable.ReadString(207165))
                    .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank7, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
                    .Label2.InitNormalText10(0, "")
                    .Label2.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank7, ChartBuilder.Switch.Inactive, _Justification.Center, _Justification.Center)
                    .ShiftH = 0
                    .ShiftV = 0
                    .Width = 200
                    .Height = 200
                    .Inside = 0
                    .ShowFill = 0
                    .ShowFrame = 0
                    .ShowGroups = 1
                    .MarginInsideBetweenColumns = 2
                    .MarginInsideBetweenSymText = 5
                    .MarginInside(0) = 5
                    .MarginInside(1) = 5
                    .MarginInside(2) = 5
                    .MarginInside(3) = 5
                    .Margin(0) = 10
                    .Margin(1) = 10
                    .Margin(2) = 10
                    .Margin(3) = 10
                    .SpacingAfter = 0
                    .SpacingBefore = 5
                    .Order = 0
                    .Position = 10
                    .Inside = 0
                    .Transparency = 0

                    .GLabColorSource = 0
                    ' GroupOrder runs 0 to NumSyms, but only 1 to NumSyms are filled with their
                    ' own index; slot 0 keeps 0.
                    .GroupOrder = New Int32(NumSyms) {}
                    For i As Int32 = 1 To NumSyms
                        .GroupOrder(i) = i
                    Next
                    .NumGLab = NumSyms
                    ReDim .GroupLabels(.NumGLab)

                    ' Each legend label kind is configured through ConfigureLegendGroup, which
                    ' takes a kind code: 1 for group labels here, then 2 for text, 3 for value and
                    ' 4 for symbol labels. The loop runs 0 to the count inclusive, so a count of 0
                    ' still configures one slot.
                    For i As Int32 = 0 To .NumGLab
                        PlotRenderer3.ConfigureLegendGroup(1, i, .GroupLabels(i))
                    Next

                    .GLabUseActualSymSize = 1
                    .VertSpacingType = 1

                    .GLabSymDisplayType = 1

                    .TLabColorSource = 0
                    .TLabWidthSource = 0
                    .NumTLab = 0
                    ReDim .TextLabels(.NumTLab)
                    For i As Int32 = 0 To .NumTLab
                        PlotRenderer3.ConfigureLegendGroup(2, i, .TextLabels(i))
                    Next

                    .VLabColorSource = 0
                    .VLabWidthSource = 0
                    .NumVLab = 1
                    ReDim .ValueLabels2(.NumVLab)
                    For i As Int32 = 0 To .NumVLab
                        PlotRenderer3.ConfigureLegendGroup(3, i, .ValueLabels2(i))
                    Next

                    .SLabColorSource = 0
                    .SLabUseActualSymSize = 1
                    .SLabDisplayAsSquares = 0
                    .NumSLab = 1
                    ReDim .SymbolLabels(.NumSLab)
                    For i As Int32 = 0 To .NumSLab
                        PlotRenderer3.ConfigureLegendGroup(4, i, .SymbolLabels(i))
                    Next

                End With

                ' One line is active and lives at index 1. Slot 0 is allocated but skipped,
                ' matching the 1-based loops in LoadFromText and SerializeToString.
                NumLines = 1
                ReDim Line(NumLines)
                For i As Int32 = 1 To NumLines
                    With Line(i)
                        .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
                    End With
                Next

                ' Axis 0 is the primary vertical axis. Only the VIF subtype puts it on scale 2
                ' with LogFormat 1. In ZRange the log base is LogBaseId + 2, so LogBaseId 8 yields
                ' base 10.
                With Axis(0)
                    .Active = 1
                    .CrossesAxis = StringTable.ReadString(564985)
                    .TickMajor.ConfigureDefault(1, 1, 3, 2, Color.Black)
                    .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                    Select Case PlotSubType
                        Case _PlotSubType.VIF
                            .Scale = 2
                            .LogBaseId = 8
                            .LogFormat = 1
                        Case Else
                            .Scale = 1
                            .LogBaseId = 8
                            .LogFormat = 0
                    End Select
                    .Line.ApplyDefaults(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                    .LineAddEnds.SetActive(1)
                    .Line.Active = 1
                End With

                ' Axis 1 mirrors axis 0 but starts inactive, with its line and major ticks off.
                With Axis(1)
                    .Active = 0
                    .CrossesAxis = StringTable.ReadString(565016)
                    .TickMajor.ConfigureDefault(0, 1, 3, 2, Color.Black)
                    .TickMinor.ConfigureDefault(0, 1, 2, 2, Color.Black)
                    Select Case PlotSubType
                        Case _PlotSubType.VIF
                            .Scale = 2
                            .LogBaseId = 8
                            .LogFormat = 1
                        Case Else
                            .Scale = 1
                            .LogBaseId = 8
                            .LogFormat = 0
                    End Select
                    .Line.ApplyDefaults(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                    .LineAddEnds.SetActive(1)
                    .Line.Active = 0
                End With

                ' Axis 3 is the secondary X axis and starts inactive. Unlike the vertical axes, it
                ' switches to scale 2 for both RidgeReg and VIF.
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
                    .Line.ApplyDefaults(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                    .LineAddEnds.SetActive(1)
                    .Line.Active = 0
                End With

                ' Axis 2 is the primary X axis. ZRange reads its Ref.Minimum and Ref.Maximum to
                ' normalise sample X values.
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
                    .Line.ApplyDefaults(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                    .LineAddEnds.SetActive(1)
                    .Line.Active = 1
                End With

                ' Axis 4 is the depth axis. ZRange normalises each sample's Z against its range,
                ' so its scale setting directly changes where grid nodes fall.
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
                    .Line.ApplyDefaults(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                    .LineAddEnds.SetActive(1)
                    .Line.Active = 1
                End With

                ' The leading argument matches each axis's Active flag: 1 for axes 0, 2 and 4 and
                ' 0 for axes 1 and 3, so only active axes start with a visible title.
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

                ' Reference and tick setup for axis 0: five major and five minor divisions and no
                ' reference lines. NumRefs 0 still allocates one slot, so RefValue(0) and
                ' RefLab(0) exist and are blanked.
                With Axis(0).Ref
                    .Active = 1
                    .MajorType = 0
                    .MajorCountIn = 5
                    .MajorUnitIn = 10.0#
                    .MajorUnitType = 1
                    .MajorList = ""
                    .MinorType = 0
                    .MinorCountIn = 5
                    .MinorList = ""
                    .ExtendMinorTicks = 1
                    .MinHold = ""
                    .MaxHold = ""
                    .MaxLineStr = ""
                    .MaxRefPtStr = ""
                    .MinLineStr = ""
                    .MinRefPtStr = ""
                    .Label.InitPlainText9(1, "")
                    .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank5, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
                    .Format.SetDefaults(0)
                    .Characters = 8
                    .NumRefs = 0
                    ReDim .RefValue(.NumRefs)
                    ReDim .RefLab(.NumRefs)
                    .RefValue(0) = 0.0#
                    .RefLab(0) = ""
                End With

                ' The secondary axis copies the primary's whole Ref through Clone and is then
                ' switched off, so the two start with identical tick rules.
                Axis(1).Ref = CType(Axis(0).Ref.Clone, RefStructure)
                Axis(1).Ref.Active = 0
                Axis(1).Ref.Label.Active = 0

                With Axis(2).Ref
                    .Active = 1
                    .MajorType = 0
                    .MajorCountIn = 5
                    .MajorUnitIn = 10.0#
                    .MajorUnitType = 1
                    .MinorType = 0
                    .MinorCountIn = 5
                    .MinorList = ""
                    .ExtendMinorTicks = 1
                    .MinHold = ""
                    .MaxHold = ""
                    .MaxLineStr = ""
                    .MaxRefPtStr = ""
                    .MinLineStr = ""
                    .MinRefPtStr = ""
                    .Label.InitPlainText9(1, "")
                    .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank4, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
                    .Format.SetDefaults(0)
                    .Characters = 8
                    .NumRefs = 0
                    ReDim .RefValue(.NumRefs)
                    ReDim .RefLab(.NumRefs)
                    .RefValue(0) = 0.0#
                    .RefLab(0) = ""
                End With

                ' Same pattern for the X pair: axis 3 copies axis 2's Ref and is then disabled.
                Axis(3).Ref = CType(Axis(2).Ref.Clone, RefStructure)
                Axis(3).Ref.Active = 0
                Axis(3).Ref.Label.Active = 0

                With Axis(4).Ref
                    .Active = 1
                    .MajorType = 0
                    .MajorCountIn = 5
                    .MajorUnitIn = 10.0#
                    .MajorUnitType = 1
                    .MinorType = 0
                    .MinorCountIn = 5
                    .MinorList = ""
                    .ExtendMinorTicks = 1
                    .MinHold = ""
                    .MaxHold = ""
                    .MaxLineStr = ""
                    .MaxRefPtStr = ""
                    .MinLineStr = ""
                    .MinRefPtStr = ""
                    .Label.InitPlainText9(1, "")
                    .Label.SetJustifiedLayout(ChartBuilder.LabelTarget.Rank6, ChartBuilder.Switch.Active, _Justification.Right, _Justification.Center)
                    .Format.SetDefaults(0)
                    .Characters = 8
                    .NumRefs = 0
                    ReDim .RefValue(.NumRefs)
                    ReDim .RefLab(.NumRefs)
                    .RefValue(0) = 0.0#
                    .RefLab(0) = ""
                End With

                ' Forced on after the With block so the depth axis Ref and its label start visible
                ' whatever that block left behind.
                Axis(4).Ref.Active = 1
                Axis(4).Ref.Label.Active = 1

                ' The vertical axes (0 and 1) use grid preset 0 and the others preset 1. Major
                ' grid lines are then switched on only for the three active axes 0, 2 and 4.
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

                ' The leading Yes or No on each wall is its starting visibility: walls 0, 2 and 5
                ' start shown and 1, 3 and 4 hidden, all white.
                AutoHideWalls = _YesNo.No
                With Wall(0)
                    .ResetDefaults(_YesNo.Yes, Color.White)
                End With

                With Wall(1)
                    .ResetDefaults(_YesNo.No, Color.White)
                End With

                With Wall(2)
                    .ResetDefaults(_YesNo.Yes, Color.White)
                End With

                With Wall(3)
                    .ResetDefaults(_YesNo.No, Color.White)
                End With

                With Wall(4)
                    .ResetDefaults(_YesNo.No, Color.White)
                End With
                With Wall(5)
                    .ResetDefaults(_YesNo.Yes, Color.White)
                End With

                LightingScheme = ChartBuilder.LightingSchemeKind.Level1
                UseCustomLightColor = _YesNo.No
                CustomLightColor.Reset(System.Drawing.Color.Gray)

                ' Only strip 1 starts enabled. BuildChart attaches it to chart axis 0.
                With FillStrip(0)
                    .ResetDefaults(_YesNo.No, Color.Beige)
                End With
                With FillStrip(1)
                    .ResetDefaults(_YesNo.Yes, Color.Beige)
                End With
                With FillStrip(2)
                    .ResetDefaults(_YesNo.No, Color.Beige)
                End With
                Layout3D.ResetDefaults(True)
                ShowGradientFill = _YesNo.Yes

                SurfaceZonesType = SurfaceZonesKind.None
                ' Nine zones are preset but have no effect until SurfaceZonesType is changed from
                ' None.
                NumZones = 9
                GradientFill.Initialize(-6618882, -15204098, -14746112, -66816, -97536, -131072)
                GradientTransparency = 0
                SmoothGradient = _YesNo.No
                SmoothShading = _YesNo.Yes
                ShowSurfaceLines = _YesNo.Yes
                SurfaceLineType = SurfaceLineKind.Solid
                SurfaceLine.ApplyDefaults(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                SurfaceLineColorFromGradient = _YesNo.No
                DataSymbols.ResetAlternate(0, _ObjectNumType.One, _ObjectFormatSource.SingleBase, 0, Color.White, 100.0F, 1, 140, 80)
                ShowContourProjection = _YesNo.No

                ContourProjectionType = ContourProjectionKind.NoProjection
                ' A resolution of 30 makes ZRange produce a 31 × 31 grid (indices 0 to 30). Each
                ' node blends at most 6 samples, weighted by squared distance raised to the power
                ' 2.
                GradientResolution = 30
                ObsPerGridPt = 6
                SmoothFactor = 2.0#

            End Sub

            ''' <summary>
            ''' Restores settings from a delimited string made by SerializeToString, reading fields
            ''' strictly in the order that method writes them. Fewer than 11 fields falls back to
            ''' SetDefaults for the current PlotSubType, so callers must set PlotSubType first.
            ''' </summary>
            Friend Sub LoadFromText(ByVal T As String)
                Dim Delims() As String = {StringTable.ReadString(2962)}
                Dim SA() As String = Delims

                ' L is the number of pieces found; the fields themselves are read from SA(1)
                ' onward, so SA(1) is expected to hold Version.
                Dim L As Int32 = SeriesModule.SplitByString(T, GlobalSettings.LocalizedTextThree, SA)

                If L <= 10 Then
                    SetDefaults(PlotSubType)
                    Exit Sub
                End If

                Dim i As Int32 = 0

                ' The same allocation steps as SetDefaults, so the Axis, Wall and FillStrip slots
                ' exist before LoadFromString and Deserialize write into them.
                PlotRenderer3.ResetAxisParams(4, Axis)

                Legend.InitializeMargins()

                Labs.InitializeExtended()

                Dim Dm As Object = PlotData.InitArrays()

                ReDim Wall(5)
                ReDim FillStrip(2)

                ' Every read pre-increments i, so each statement consumes exactly one field.
                ' Inserting, removing or reordering a field here without the same change in
                ' SerializeToString shifts every later value onto the wrong member.
                i += 1 : Version = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : NumItems = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : NumLines = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : NumSyms = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : NoInt = CInt(NumberParser2.ParseNumericText(SA(i)))

                ' Axes are read in the order 0, 1, 3, 2, 4, the same order SerializeToString
                ' writes them; the swap of 2 and 3 must stay matched on both sides.
                i += 1 : Axis(0).LoadFromString(SA(i))
                i += 1 : Axis(1).LoadFromString(SA(i))
                i += 1 : Axis(3).LoadFromString(SA(i))
                i += 1 : Axis(2).LoadFromString(SA(i))
                i += 1 : Axis(4).LoadFromString(SA(i))

                i += 1 : AutoHideWalls = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)

                ' Walls follow the same swapped order as the axes: 0, 1, 3, 2, then 4 and 5.
                i += 1 : Wall(0).Deserialize(SA(i))
                i += 1 : Wall(1).Deserialize(SA(i))
                i += 1 : Wall(3).Deserialize(SA(i))
                i += 1 : Wall(2).Deserialize(SA(i))

                i += 1 : Wall(4).Deserialize(SA(i))
                i += 1 : Wall(5).Deserialize(SA(i))

                i += 1 : LightingScheme = CType(NumberParser2.ParseNumericText(SA(i)), ChartBuilder.LightingSchemeKind)
                i += 1 : UseCustomLightColor = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)
                i += 1 : CustomLightColor.Parse(SA(i))

                i += 1 : FillStrip(0).Deserialize(SA(i))
                i += 1 : FillStrip(1).Deserialize(SA(i))
                i += 1 : FillStrip(2).Deserialize(SA(i))

                i += 1 : Layout3D.ParseLine(SA(i))
                i += 1 : ShowGradientFill = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)
                i += 1 : GradientFill.LoadFromString(SA(i))
                i += 1 : GradientTransparency = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : SmoothGradient = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)
                i += 1 : SmoothShading = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)
                i += 1 : SurfaceZonesType = CType(NumberParser2.ParseNumericText(SA(i)), SurfaceZonesKind)
                i += 1 : NumZones = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : ShowSurfaceLines = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)
                i += 1 : SurfaceLineType = CType(NumberParser2.ParseNumericText(SA(i)), SurfaceLineKind)
                i += 1 : SurfaceLine.Parse(SA(i))
                i += 1 : SurfaceLineColorFromGradient = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)

                i += 1 : DataSymbols.Deserialize(SA(i))
                i += 1 : ShowContourProjection = CType(NumberParser2.ParseNumericText(SA(i)), _YesNo)

                i += 1 : ContourProjectionType = CType(NumberParser2.ParseNumericText(SA(i)), ContourProjectionKind)

                i += 1 : GradientResolution = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : ObsPerGridPt = CInt(NumberParser2.ParseNumericText(SA(i)))
                i += 1 : SmoothFactor = CDbl(NumberParser2.ParseNumericText(SA(i)))

                ' The line count comes from the string itself. Lines are read into indices 1 to
                ' NumLines, one field each; a count of 0 leaves only the unused slot 0 and reads
                ' no line fields.
                ReDim Line(NumLines)
                For k As Int32 = 1 To NumLines
                    i += 1 : Line(k).Load(SA(i))
                Next

                i += 1 : Labs.ParseFiveTitles(SA(i))

                ' Pairs with Legend.ToFingerprint in SerializeToString; the legend occupies one
                ' field.
                i += 1 : Legend.LoadLegend(3, SA(i), 17)

                ' Reads NumPaintListBoxOrder + 1 values. With the default of 48 this consumes 49
                ' fields.
                ReDim PaintListBoxOrder(NumPaintListBoxOrder)

                For k As Int32 = 0 To NumPaintListBoxOrder
                    i += 1 : PaintListBoxOrder(k) = CInt(NumberParser2.ParseNumericText(SA(i)))
                Next
                ' With defaults (one line, 48 as paint-order bound) the string holds 98 top-level
                ' fields: 43 fixed, 1 line, titles and legend, 49 paint-order values, then plot
                ' data, extra symbols and contour limits.
                i += 1 : PlotData.LoadFromString(SA(i))

                i += 1 : ExtraSymbols.Deserialize(SA(i))

                i += 1 : ContourLimits.Parse(SA(i))

            End Sub

            ''' <summary>
            ''' Writes each setting as one field joined by GlobalSettings.LocalizedTextThree,
            ''' starting with Version and ending with ContourLimits. The order is the contract
            ''' LoadFromText depends on. Each nested Serialize result is treated as a single field,
            ''' so it must not itself contain the delimiter.
            ''' </summary>
            Friend Function SerializeToString() As String
                Dim i As Int32 = 0
                Dim d As String = GlobalSettings.LocalizedTextThree
                Dim S As String = Version.ToString

                S &= d & NumItems.ToString
                S &= d & NumLines.ToString
                S &= d & NumPaintListBoxOrder.ToString
                S &= d & NumSyms.ToString
                S &= d & NumSymRefs.ToString
                S &= d & NoInt.ToString
                S &= d & Axis(0).Serialize
                S &= d & Axis(1).Serialize
                S &= d & Axis(3).Serialize
                S &= d & Axis(2).Serialize
                S &= d & Axis(4).Serialize
                S &= d & CInt(AutoHideWalls).ToString
                S &= d & Wall(0).Serialize
                S &= d & Wall(1).Serialize
                S &= d & Wall(3).Serialize
                S &= d & Wall(2).Serialize
                S &= d & Wall(4).Serialize
                S &= d & Wall(5).Serialize
                S &= d & CInt(LightingScheme).ToString
                S &= d & CInt(UseCustomLightColor).ToString
                S &= d & CustomLightColor.Serialize
                S &= d & FillStrip(0).Serialize
                S &= d & FillStrip(1).Serialize
                S &= d & FillStrip(2).Serialize
                S &= d & Layout3D.ToDelimitedString
                S &= d & CInt(ShowGradientFill).ToString
                S &= d & GradientFill.Serialize
                S &= d & GradientTransparency.ToString
                S &= d & CInt(SmoothGradient).ToString
                S &= d & CInt(SmoothShading).ToString
                S &= d & CInt(SurfaceZonesType).ToString
                S &= d & NumZones.ToString
                S &= d & CInt(ShowSurfaceLines).ToString
                S &= d & CInt(SurfaceLineType).ToString
                S &= d & SurfaceLine.Serialize
                S &= d & CInt(SurfaceLineColorFromGradient).ToString

                S &= d & DataSymbols.Serialize
                S &= d & CInt(ShowContourProjection).ToString

                S &= d & CInt(ContourProjectionType).ToString

                S &= d & GradientResolution.ToString
                S &= d & ObsPerGridPt.ToString
                ' Written with the default ToString of a Double; LoadFromText reads it back
                ' through NumberParser2.
                S &= d & SmoothFactor.ToString

                ' Starts at 1 because Line(0) is never used; the count written earlier tells
                ' LoadFromText how many of these fields follow.
                For i = 1 To NumLines
                    S &= d & Line(i).Serialize
                Next

                S &= d & Labs.SerializeFiveTitles

                S &= d & Legend.ToFingerprint

                For i = 0 To NumPaintListBoxOrder
                    S &= d & PaintListBoxOrder(i).ToString
                Next
                S &= d & PlotData.Serialize
                S &= d & ExtraSymbols.Serialize
                S &= d & ContourLimits.Serialize
                Return S

            End Function

        End Structure

        ''' <summary>
        ''' Input for one plot: the saved settings text (InString), the run parameters including row
        ''' count and output file name, and the point rows in XYZData, used from index 1.
        ''' </summary>
        <Serializable()> _
        Public Structure SurfacePlot3DInType
            Implements ICloneable
            Public Version As Int32
            Public InString As String
            Public PlotParams As SpInParmsType
            Public XYZData() As PlotArrayType

            ''' <summary>
            ''' Deep copy: PlotParams and each point are cloned, so BuildSurfacePlot can change the
            ''' copy without touching the caller's data.
            ''' </summary>
            Friend Function Clone() As Object Implements ICloneable.Clone
                Dim P As SurfacePlot3DInType

                P.Version = Version

                P.InString = InString

                P.PlotParams = CType(PlotParams.Clone, SpInParmsType)

                If XYZData IsNot Nothing Then
                    Dim N As Int32 = XYZData.GetUpperBound(0)
                    ReDim P.XYZData(N)
                    For i As Int32 = 0 To N
                        P.XYZData(i) = CType(XYZData(i).Clone, PlotArrayType)
                    Next
                End If
                Return P
            End Function

        End Structure

#End Region

#Region "SurfacePlot3D Enums"

        ''' <summary>
        ''' Stored in SurfacePlot3DType.SurfaceZonesType and written as its integer value, so
        ''' existing saved strings depend on these numbers staying fixed.
        ''' </summary>
        Public Enum SurfaceZonesKind
            None = 0
            Flat = 1
            Stepped = 2
        End Enum
        Public Enum SurfaceLineKind
            Solid = 0
            Dashed = 1
            Dotted = 2
            DashDot = 3
        End Enum
        ''' <summary>
        ''' BuildChart reads this only when the view is 3D and ShowContourProjection is Yes; each
        ''' value picks a frame and fill mode for the flat projection mesh.
        ''' </summary>
        Public Enum ContourProjectionKind
            Filled = 0
            Outlined = 1
            NoProjection = 2
        End Enum

#End Region

        ''' <summary>
        ''' Renders a plot off screen and writes it to PlotParams.MetaFileName as a PNG. The
        ''' settings come from InString through LoadFromText. The chart is built and fitted to its
        ''' content, then exported at the user's DPI. The control is disposed in the Finally block,
        ''' so a failure while loading, building or saving still releases it; the exception itself
        ''' is not caught here.
        ''' </summary>
        Public Sub SaveSurfacePlotImage(ByRef PlotSubType As Int32, ByRef SPL As SpInParmsType, _
                                        ByRef XYZData() As PlotArrayType, ByRef InString As String)
            Dim SP3D As New SurfacePlot3DInType
            SP3D.PlotParams = CType(SPL.Clone, SpInParmsType)
            SP3D.XYZData = CType(XYZData.Clone, PlotArrayType())
            SP3D.InString = InString
            Dim SS As New SurfacePlot3DType
            ' Set before LoadFromText so that, if the text is too short, the SetDefaults fallback
            ' uses this subtype's axis scales.
            SS.PlotSubType = CType(PlotSubType, _PlotSubType)
            Dim NC As New Nevron.Chart.WinForm.NChartControl
            Try
            SS.LoadFromText(InString)
            BuildSurfacePlot(SP3D, SS, NC)
            ChartBuilder.FitChartToContent(SS.PlotData, SS.Legend, SS.PlotWidth, SS.PlotHeight, NC, True)

            Dim Ydpi As Int32 = CInt(GlobalSettings.CurrentUserInfo.DpiY)
            Dim Xdpi As Int32 = CInt(GlobalSettings.CurrentUserInfo.DpiX)
            Dim height As Int32 = SS.PlotHeight
            Dim width As Int32 = SS.PlotWidth

            ' A nonzero LineWidth setting multiplies both pixel size and DPI by 4. For example,
            ' 600 × 400 at 96 DPI is exported as 2400 × 1600 at 384 DPI, keeping the same physical
            ' size with four times the detail.
            If GlobalSettings.LineWidth <> 0 Then
                Ydpi *= 4
                Xdpi *= 4
                height *= 4
                width *= 4
            End If
            NC.ImageExporter.SaveToFile(SP3D.PlotParams.MetaFileName, New Nevron.GraphicsCore.NSize(width, height), _
                                        New Nevron.GraphicsCore.NResolution(Xdpi, Ydpi), New Nevron.GraphicsCore.NPngImageFormat)
            Finally
                NC.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds the interactive chart on NC, trying up to five times. Each attempt clears the
        ''' control, sets the render surface, adds the selector and trackball tools and builds from
        ''' clones of SS and SP3D. The changes BuildSurfacePlot makes (data ranges, label text, file
        ''' name) therefore never reach the caller's structures. If an attempt throws, the control
        ''' is reset to an empty surface with its tools and the build is retried. After the fifth
        ''' failure the loop exits and the control stays empty.
        ''' </summary>
        Public Sub RenderChart(ByRef SS As SurfacePlot3DType, ByRef SP3D As SurfacePlot3DInType, _
                               ByRef NC As Nevron.Chart.WinForm.NChartControl, ByVal ResizeChart As Boolean)
            Dim Ct As Int32
            Const MaxTries As Int32 = 5
            Do
                ' Ct starts at 0, so the first pass is attempt 1. Attempts 1 to 4 retry on
                ' failure; a failure on attempt 5 falls through to Exit Do.
                Ct += 1

                Try

                    NC.SuspendLayout()
                    NC.Clear()
                    ChartBuilder.SetRenderSurface(SP3D.PlotParams.NumRows, NC)

                    Dim i As Int32 = NC.Controller.Tools.Add(New Nevron.Chart.Windows.NSelectorTool)
                    Dim j As Int32 = NC.Controller.Tools.Add(New Nevron.Chart.Windows.NTrackballTool)

                    Dim SS2 As SurfacePlot3DType = CType(SS.Clone, SurfacePlot3DType)

                    Dim SP3D2 As SurfacePlot3DInType = CType(SP3D.Clone, SurfacePlot3DInType)

                    BuildSurfacePlot(SP3D2, SS2, NC)
                    ' The fit uses the caller's SS, not the clone, so any size it writes back
                    ' lands on the caller's plot settings.
                    If ResizeChart Then ChartBuilder.FitChartToContent(SS.PlotData, SS.Legend, SS.PlotWidth, SS.PlotHeight, NC, True)

                Catch ex As Exception
                    With NC
                        .Clear()
                        ChartBuilder.SetRenderSurface(SP3D.PlotParams.NumRows, NC)
                        Dim k As Int32 = .Controller.Tools.Add(New Nevron.Chart.Windows.NSelectorTool)
                        Dim j As Int32 = .Controller.Tools.Add(New Nevron.Chart.Windows.NTrackballTool)
                    End With
                    If Ct < MaxTries Then
                        ' Layout is resumed before retrying because the next pass calls
                        ' SuspendLayout again; this keeps suspend and resume paired on each pass.
                        NC.ResumeLayout(False)
                        Continue Do
                    End If

                End Try
                Exit Do
            Loop

            NC.ResumeLayout()
            NC.Refresh()

        End Sub

        ''' <summary>
        ''' Prepares settings e and data d for drawing. It keeps only rows inside all three axis
        ''' plot ranges and stores their extremes as each axis's data range. It scales the axis
        ''' pairs, fills template text in labels and titles, and computes axis ranges. It then
        ''' interpolates the kept points onto a grid with ZRange and hands the grid to BuildChart.
        ''' Both arguments are ByRef and are changed in place.
        ''' </summary>
        Public Sub BuildSurfacePlot(ByRef d As SurfacePlot3DInType, ByRef e As SurfacePlot3DType, _
                                    ByRef g As Nevron.Chart.WinForm.NChartControl)

            ' Sets PlotData.iX and iY, which index LogScale further down.
            e.PlotData.InitAxisOrder()

            If PathHelper.IsEmptyName(d.PlotParams.MetaFileName) <> 0 Then PathHelper.RemoveExtension(d.PlotParams.MetaFileName)
            e.MFName = d.PlotParams.MetaFileName

            AxisHelper.ApplyAxisLabels(e.Axis, d.PlotParams.Labels)

            ' Axis 3 is synced with axis 0 and axis 2 with axis 1, before each axis loads its own
            ' parameters by index.
            PlotFormFactory.SyncOppositeAxes(e.Axis(3), e.Axis(0))
            PlotFormFactory.SyncOppositeAxes(e.Axis(2), e.Axis(1))
            AxisScaling.LoadAxisParams(3, e.Axis(3))
            AxisScaling.LoadAxisParams(2, e.Axis(2))
            AxisScaling.LoadAxisParams(0, e.Axis(0))
            AxisScaling.LoadAxisParams(1, e.Axis(1))
            AxisScaling.LoadAxisParams(4, e.Axis(4))

            Dim Gfx As System.Drawing.Graphics
            ' Sized to NumRows + 1 and filled from index 1. After the loop it is shrunk to N, the
            ' count of accepted rows, so slot 0 is never a real point.
            Dim PA(d.PlotParams.NumRows) As PlotArrayType
            Dim N As Int32 = 0

            Dim XPlot As Double
            Dim YPlot As Double
            Dim ZPlot As Double
            Dim InX As Boolean
            Dim InY As Boolean
            Dim InZ As Boolean

            Dim XScale As Int32 = e.Axis(3).Scale
            Dim YScale As Int32 = e.Axis(0).Scale
            Dim ZScale As Int32 = e.Axis(4).Scale

            Dim XMinPlot As Double = e.Axis(2).Ref.MinPlot
            Dim YMinPlot As Double = e.Axis(0).Ref.MinPlot
            Dim ZMinPlot As Double = e.Axis(4).Ref.MinPlot
            Dim XMaxPlot As Double = e.Axis(2).Ref.MaxPlot
            Dim YMaxPlot As Double = e.Axis(0).Ref.MaxPlot
            Dim ZMaxPlot As Double = e.Axis(4).Ref.MaxPlot

            ' Extremes start at ±1e308, so the first accepted value replaces both. If no row is
            ' accepted they are overwritten below.
            Dim XMi As Double = 1.0E+308
            Dim XMa As Double = -1.0E+308
            Dim YMi As Double = 1.0E+308
            Dim YMa As Double = -1.0E+308
            Dim ZMi As Double = 1.0E+308
            Dim ZMa As Double = -1.0E+308

            Dim XVals() As Double
            Dim YVals() As Double
            Dim ZVals(,) As Double
            Dim ZMin, ZMax As Double

            ' Each coordinate is checked with its axis scale and plot bounds. XPlot, YPlot and
            ' ZPlot receive the value in plot units, and InX, InY and InZ say whether it lies
            ' inside. A row is kept only if all three pass. X takes its scale from axis 3 and its
            ' bounds from axis 2.
            For j As Int32 = 1 To d.PlotParams.NumRows
                PlotRenderer3.ValidateBoundedValue(d.XYZData(j).X, XScale, XMinPlot, XMaxPlot, XPlot, InX)
                PlotRenderer3.ValidateBoundedValue(d.XYZData(j).Y, YScale, YMinPlot, YMaxPlot, YPlot, InY)
                PlotRenderer3.ValidateBoundedValue(d.XYZData(j).Z, ZScale, ZMinPlot, ZMaxPlot, ZPlot, InZ)
                If InY And InX And InZ Then
                    N += 1
                    PA(N).X = XPlot
                    PA(N).Y = YPlot
                    PA(N).Z = ZPlot

                    PA(N).Group = d.XYZData(j).Group

                    If XPlot > XMa Then XMa = XPlot
                    If XPlot < XMi Then XMi = XPlot
                    If YPlot > YMa Then YMa = YPlot
                    If YPlot < YMi Then YMi = YPlot
                    If ZPlot > ZMa Then ZMa = ZPlot
                    If ZPlot < ZMi Then ZMi = ZPlot
                End If
            Next j

            ' With no accepted rows, each range becomes one unit wide starting at the last row's
            ' converted value. For example, a last XPlot of 5 gives 5 to 6. With NumRows 0 the
            ' values are still 0, giving 0 to 1. This avoids passing the ±1e308 start values to
            ' the axis scaling.
            If N = 0 Then
                XMi = XPlot
                XMa = XPlot + 1.0#

                YMi = YPlot
                YMa = YPlot + 1.0#

                ZMi = ZPlot
                ZMa = ZPlot + 1.0#
            End If

            ' Both axes of each pair get the same data range; depth has only axis 4.
            e.Axis(3).Ref.DataMax = XMa
            e.Axis(3).Ref.DataMin = XMi
            e.Axis(2).Ref.DataMax = XMa
            e.Axis(2).Ref.DataMin = XMi

            e.Axis(0).Ref.DataMax = YMa
            e.Axis(0).Ref.DataMin = YMi
            e.Axis(1).Ref.DataMax = YMa
            e.Axis(1).Ref.DataMin = YMi

            e.Axis(4).Ref.DataMax = ZMa
            e.Axis(4).Ref.DataMin = ZMi

            ReDim Preserve PA(N)
            ' SampleCount is the number of accepted points, not NumRows. ZRange loops over this
            ' count; SymbolDraw tests every raw row against the axis ranges.
            e.PlotData.SampleCount = N

            e.PlotData.LogScale(e.PlotData.iX) = e.Axis(3).Scale
            e.PlotData.LogScale(e.PlotData.iY) = e.Axis(0).Scale

            ' The depth axis is passed as both primary and secondary, since it has no partner.
            PlotFormFactory.ApplyAxisScale(e.Axis(3), e.Axis(2), XMi, XMa, True)
            PlotFormFactory.ApplyAxisScale(e.Axis(0), e.Axis(1), YMi, YMa, True)
            PlotFormFactory.ApplyAxisScale(e.Axis(4), e.Axis(4), ZMi, ZMa, True)

            PlotRenderer3.FillTemplateText(e.Axis(3).Label, d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Axis(2).Label, d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Axis(0).Label, d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Axis(1).Label, d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Axis(4).Label, d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title1(2), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title2(2), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title1(3), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title2(3), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title1(0), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title2(0), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title1(1), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title2(1), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title1(4), d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Labs.Title2(4), d.PlotParams)

            ' Comments are 1-based, so NumComments 0 fills none.
            For j As Int32 = 1 To e.Labs.NumComments
                PlotRenderer3.FillTemplateText(e.Labs.Comments(j), d.PlotParams)
            Next
            PlotRenderer3.FillTemplateText(e.Legend.Label, d.PlotParams)
            PlotRenderer3.FillTemplateText(e.Legend.Label2, d.PlotParams)
            ' ZRange reads Ref.Minimum, Ref.Maximum and Scale on axes 2 and 4, so these range
            ' computations have to finish before it runs.
            PlotRenderer3.ComputeAxisRange(e.Axis(0))
            PlotRenderer3.ComputeAxisRange(e.Axis(1))
            PlotRenderer3.ComputeAxisRange(e.Axis(3))
            PlotRenderer3.ComputeAxisRange(e.Axis(2))
            PlotRenderer3.ComputeAxisRange(e.Axis(4))
            ForestPlotRenderer.MeasureAxisLabels(e.Axis(2), Gfx, 0.0#)
            ForestPlotRenderer.MeasureAxisLabels(e.Axis(3), Gfx, 0.0#)
            ForestPlotRenderer.MeasureAxisLabels(e.Axis(0), Gfx, 0.0#)
            ForestPlotRenderer.MeasureAxisLabels(e.Axis(1), Gfx, 0.0#)
            ForestPlotRenderer.MeasureAxisLabels(e.Axis(4), Gfx, 0.0#)

            ' Only the first SampleCount points of PA are used; ZVals comes back sized to the
            ' grid, and XVals and YVals hold the grid positions along X and depth.
            ZRange(e.PlotData.SampleCount, PA, XVals, YVals, ZVals, e, ZMin, ZMax)

            BuildChart(d, e, XVals, YVals, ZVals, g)

        End Sub

#Region "Plot"

        ''' <summary>
        ''' Interpolates scattered points onto a (GradientResolution + 1)² grid by inverse-distance
        ''' weighting. Sample X and Z are normalised to 0 to 1 against the ranges of axis 2 and axis
        ''' 4. For each node, the squared distance to every sample is ranked with ArgSortDoubles.
        ''' The first min(n, ObsPerGridPt) ranked samples are averaged on their Y with weight 1 /
        ''' (squared distance ^ SmoothFactor). Despite the names, YNorm, YVals and YRange refer to
        ''' the depth coordinate (sample Z), and the interpolated value is sample Y.
        ''' </summary>
        Private Sub ZRange(ByVal n As Int32, _
                           ByVal c As PlotArrayType(), _
                           ByRef XVals() As Double, _
                           ByRef YVals() As Double, _
                           ByRef ZVals(,) As Double, _
                           ByRef z As SurfacePlot3DType, _
                           ByRef ZMin As Double, _
                           ByRef ZMax As Double)

            Dim xNorm(n), YNorm(n), SW(n) As Double
            Dim ID(n) As Int32

            ' Indices run 0 to GradientResolution inclusive; 30 gives 31 × 31 values, with ZVals
            ' indexed (X position, depth position).
            ReDim ZVals(z.GradientResolution, z.GradientResolution)
            ReDim XVals(z.GradientResolution)
            ReDim YVals(z.GradientResolution)

            ZMin = 1.0E+308
            ZMax = -1.0E+308
            Dim xMinLog As Double
            Dim xMaxLog As Double
            Dim YMinLog As Double
            Dim YMaxLog As Double
            ' On scale 2 the Ref minimum and maximum are used as exponents of base LogBaseId + 2.
            ' With LogBaseId 8 and Ref.Maximum 3, xMaxLog is 10 ^ 3 = 1000. Normalisation and grid
            ' positions then work in these raised values.
            If z.Axis(2).Scale = 2 Then
                xMaxLog = (z.Axis(2).LogBaseId + 2) ^ z.Axis(2).Ref.Maximum
                xMinLog = (z.Axis(2).LogBaseId + 2) ^ z.Axis(2).Ref.Minimum
            Else
                xMaxLog = z.Axis(2).Ref.Maximum
                xMinLog = z.Axis(2).Ref.Minimum
            End If

            If z.Axis(4).Scale = 2 Then
                YMaxLog = (z.Axis(4).LogBaseId + 2) ^ z.Axis(4).Ref.Maximum
                YMinLog = (z.Axis(4).LogBaseId + 2) ^ z.Axis(4).Ref.Minimum
            Else
                YMaxLog = z.Axis(4).Ref.Maximum
                YMinLog = z.Axis(4).Ref.Minimum
            End If

            Dim YRange As Double = (YMaxLog - YMinLog)
            Dim XRange As Double = (xMaxLog - xMinLog)

            Dim i As Int32

            'Rescale to (0,1)
            If n > 0 Then
                ' Maps each sample into the unit square. With an X range of 0 to 200, a sample at
                ' X 50 gets xNorm 0.25. A zero-width range would make the divisor zero.
                For i = 1 To n
                    xNorm(i) = (c(i).X - xMinLog) / XRange
                    YNorm(i) = (c(i).Z - YMinLog) / YRange
                Next
            End If

            ReDim SW(n)
            ReDim ID(n)

            Dim ObsPerX As Int32
            ' ObsPerX caps the blend at the number of available samples. With 4 samples and
            ' ObsPerGridPt 6, all 4 are used.
            If n > z.ObsPerGridPt Then ObsPerX = z.ObsPerGridPt Else ObsPerX = n

            ' The grid step is 1 / resolution, so nodes lie at 0, 1/30, 2/30, … up to 1, with
            ' positions built by repeated addition.
            Dim GridWidth As Double = 1.0# / z.GradientResolution
            Dim GridHeight As Double = 1.0# / z.GradientResolution
            Dim ytop As Double = 0.0#
            For K As Int32 = 0 To z.GradientResolution
                Dim xBot As Double = 0.0#
                For J As Int32 = 0 To z.GradientResolution
                    For i = 1 To n
                        Dim xn As Double = xNorm(i) - xBot
                        Dim yn As Double = YNorm(i) - ytop
                        SW(i) = xn * xn + yn * yn
                    Next
                    ' Fills ID with sample indices ranked by their SW value; the weighting loop
                    ' reads samples through ID so SW itself is not reordered.
                    ArraySorter.ArgSortDoubles(n, SW, ID)
                    Dim YNum, YDenom As Double

                    YNum = 0 : YDenom = 0
                    For i = 1 To ObsPerX
                        Dim R As Double
                        ' SW is already a squared distance, so SmoothFactor 2 gives d^4. For
                        ' samples at squared distances 0.01 and 0.04 with Y values 10 and 20, the
                        ' weights are 10000 and 625. The node value is (100000 + 12500) / 10625 ≈
                        ' 10.59, so the closer sample dominates.
                        R = Abs(SW(ID(i))) ^ z.SmoothFactor
                        ' A node that sits exactly on a sample would give R = 0; flooring at 1e-20
                        ' avoids division by zero and gives that sample a weight of 1e20, so the
                        ' node takes almost exactly its Y.
                        If R < 1.0E-20 Then R = 1.0E-20
                        Dim w As Double = 1 / R
                        YNum += c(ID(i)).Y * w : YDenom += w
                    Next
                    ZVals(J, K) = YNum / YDenom
                    If ZVals(J, K) > ZMax Then ZMax = ZVals(J, K)
                    If ZVals(J, K) < ZMin Then ZMin = ZVals(J, K)

                    ' Converts the normalised node position back to axis units. With a range of 0
                    ' to 200, node 15 of a 30-step grid lies at 0.5 × 200 + 0 = 100. These are
                    ' rewritten on every row pass with the same values.
                    XVals(J) = xBot * XRange + xMinLog
                    YVals(K) = ytop * YRange + YMinLog
                    xBot = xBot + GridWidth
                Next
                ytop = ytop + GridHeight
            Next
        End Sub

        ''' <summary>
        ''' Builds the chart from a prepared plot and its interpolated grid. The steps run in order:
        ''' background, titles, axis scaling and anchors, walls, fill strips, the main mesh, data
        ''' symbols, an optional flat contour projection, legend, panel layout, lighting, projection
        ''' and finally the 2D adjustment. Setview2D runs last so its wall, height and lighting
        ''' changes override the earlier 3D settings.
        ''' </summary>
        Public Sub BuildChart(ByRef d As SurfacePlot3DInType, _
                              ByRef e As SurfacePlot3DType, _
                              ByRef XVals() As Double, _
                              ByRef YVals() As Double, _
                              ByRef ZVals(,) As Double, _
                              ByRef g As Nevron.Chart.WinForm.NChartControl)

            Dim r2 As Nevron.Chart.NChart = g.Charts(0)

            ChartBuilder.ApplyBackground(e.PlotData, r2, g)
            Dim m1 As Nevron.Chart.NMeshSurfaceSeries
            ' Five slots, of which 1 to 4 are filled: Title1(3) and Title2(3) as disabled kinds,
            ' Title2(2) and Title1(2) as enabled kinds.
            Dim Titles() As Nevron.Chart.NLabel = _
            New Nevron.Chart.NLabel(4) {}
            ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Disabled, e.Labs.Title1(3), Titles(1), g)

            ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Disabled, e.Labs.Title2(3), Titles(2), g)

            ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Enabled, e.Labs.Title2(2), Titles(4), g)

            ChartBuilder.ApplyTextLine(ChartBuilder.TitleKind.Enabled, e.Labs.Title1(2), Titles(3), g)

            ' Plot axes map onto the chart axes as 0 to primary Y, 1 to secondary Y, 2 to primary
            ' X, 3 to secondary X and 4 to depth, each with clip mode 2.
            ChartBuilder.ConfigureScaleAxis(0, e.Axis(0), r2.Axes(Nevron.Chart.StandardAxis.PrimaryY), CType(2, Nevron.Chart.AxisClipMode))
            ChartBuilder.ConfigureScaleAxis(1, e.Axis(1), r2.Axes(Nevron.Chart.StandardAxis.SecondaryY), CType(2, Nevron.Chart.AxisClipMode))
            ChartBuilder.ConfigureScaleAxis(2, e.Axis(2), r2.Axes(Nevron.Chart.StandardAxis.PrimaryX), CType(2, Nevron.Chart.AxisClipMode))
            ChartBuilder.ConfigureScaleAxis(3, e.Axis(3), r2.Axes(Nevron.Chart.StandardAxis.SecondaryX), CType(2, Nevron.Chart.AxisClipMode))
            ChartBuilder.ConfigureScaleAxis(4, e.Axis(4), r2.Axes(Nevron.Chart.StandardAxis.Depth), CType(2, Nevron.Chart.AxisClipMode))

            ChartBuilder.ConfigureAxisAnchor(0, e.Axis(0), r2.Axes(Nevron.Chart.StandardAxis.PrimaryY), r2.Axes)
            ChartBuilder.ConfigureAxisAnchor(1, e.Axis(1), r2.Axes(Nevron.Chart.StandardAxis.SecondaryY), r2.Axes)
            ChartBuilder.ConfigureAxisAnchor(2, e.Axis(2), r2.Axes(Nevron.Chart.StandardAxis.PrimaryX), r2.Axes)
            ChartBuilder.ConfigureAxisAnchor(3, e.Axis(3), r2.Axes(Nevron.Chart.StandardAxis.SecondaryX), r2.Axes)
            ChartBuilder.ConfigureAxisAnchor(4, e.Axis(4), r2.Axes(Nevron.Chart.StandardAxis.Depth), r2.Axes)

            ChartBuilder.ApplyWallSettings(e.AutoHideWalls, e.Wall, r2)

            ' Each strip collection is read through a late-bound property path whose names come
            ' from the string table. A strip is added, and the collection is assigned back through
            ' the same path. Strips 0, 1 and 2 go to chart axes 2, 0 and 4.
            Dim stripAxis As Object = r2.Axes(2)
            Dim strips As Nevron.Chart.NScaleStripStyleCollection = CType(CallByName(CallByName(stripAxis, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Get), Nevron.Chart.NScaleStripStyleCollection)
            ChartBuilder.AddScaleStrip(0, e.FillStrip(0), strips)
            CallByName(CallByName(stripAxis, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Let, strips)

            stripAxis = r2.Axes(0)
            strips = CType(CallByName(CallByName(stripAxis, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Get), Nevron.Chart.NScaleStripStyleCollection)
            ChartBuilder.AddScaleStrip(1, e.FillStrip(1), strips)
            CallByName(CallByName(stripAxis, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Let, strips)

            stripAxis = r2.Axes(4)
            strips = CType(CallByName(CallByName(stripAxis, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Get), Nevron.Chart.NScaleStripStyleCollection)
            ChartBuilder.AddScaleStrip(2, e.FillStrip(2), strips)
            CallByName(CallByName(stripAxis, StringTable.ReadString(564665), CallType.Get), StringTable.ReadString(564700), CallType.Let, strips)

            ' The main surface; ConfigureLegend later takes its legend format and value formatter
            ' from this series.
            m1 = r2.Series.Add(Nevron.Chart.SeriesType.MeshSurface)
            SetSurface(XVals, YVals, ZVals, e, m1, r2)

            SymbolDraw(d, e, r2)

            Dim M5 As Nevron.Chart.NMeshSurfaceSeries

            ' The projection is a second mesh with the same grid drawn flat and left out of the
            ' legend. It is only added in 3D view with ShowContourProjection set to Yes.
            If e.Layout3D.Display = _Display.Show_3D And e.ShowContourProjection = _YesNo.Yes Then
                M5 = r2.Series.Add(Nevron.Chart.SeriesType.MeshSurface)
                SetSurface(XVals, YVals, ZVals, e, M5, r2)
                M5.DrawFlat = True
                M5.Legend.Mode = Nevron.Chart.SeriesLegendMode.None
                ' Filled uses frame mode 0 with fill mode 1, Outlined uses frame mode 2 with fill
                ' mode 0, and NoProjection uses frame mode 2 with fill mode 1.
                Select Case e.ContourProjectionType
                    Case ContourProjectionKind.Filled
                        M5.FrameMode = CType(0, Nevron.Chart.SurfaceFrameMode)
                        M5.FillMode = CType(1, Nevron.Chart.SurfaceFillMode)
                    Case ContourProjectionKind.Outlined
                        M5.FrameMode = CType(2, Nevron.Chart.SurfaceFrameMode)
                        M5.FillMode = CType(0, Nevron.Chart.SurfaceFillMode)
                    Case ContourProjectionKind.NoProjection
                        M5.FrameMode = CType(2, Nevron.Chart.SurfaceFrameMode)
                        M5.FillMode = CType(1, Nevron.Chart.SurfaceFillMode)
                End Select
            End If
            ConfigureLegend(d.PlotParams, e, m1, g.Legends(0))

            ChartBuilder.ArrangeChartPanels(e.Legend, r2, Titles, g.Legends(0), g)

            ChartBuilder.ApplyLightModel(e.LightingScheme, e.UseCustomLightColor, e.CustomLightColor.SolidColor, r2.LightModel)

            ChartBuilder.ApplyProjectionSettings(e.Layout3D, True, r2)
            Setview2D(e.Layout3D.Display, r2)

        End Sub

        ''' <summary>
        ''' Adds the raw data points as a point series when ShowSymbols is 1. Each row of XYZData
        ''' from 1 to NumRows is tested against the chart's current range on axes 2, 0 and 4, read
        ''' through late-bound properties. A row is added only if X, Y and Z all pass. This uses the
        ''' unconverted input values, not the filtered PA list.
        ''' </summary>
        Private Sub SymbolDraw(ByRef d As SurfacePlot3DInType, ByRef e As SurfacePlot3DType, ByRef g As Nevron.Chart.NChart)
            If e.DataSymbols.ShowSymbols = 1 Then
                Dim SR5 As Nevron.Chart.NPointSeries = g.Series.Add(Nevron.Chart.SeriesType.Point)
                Dim N As Boolean
                Dim Symb As SymbolStructure
                With SR5
                    .Name = StringTable.ReadString(83455)
                    Symb = AxisHelper.FormatSymbol(e.DataSymbols)
                    If (e.DataSymbols.ShowSymbols = 0) Then
                        Symb.BorderColorTransparency = 100
                        Symb.FillTransparency = 100
                    End If
                    ChartBuilder.ApplySymbolStyle(Symb, SR5)

                    ' The same late-bound method is called once for each of the five chart axes,
                    ' passing a property read from that axis and True.
                    CallByName(SR5, StringTable.ReadString(570139), CallType.Method, CallByName(g.Axes(0), StringTable.ReadString(570166), CallType.Get), True)
                    CallByName(SR5, StringTable.ReadString(570139), CallType.Method, CallByName(g.Axes(1), StringTable.ReadString(570166), CallType.Get), True)
                    CallByName(SR5, StringTable.ReadString(570139), CallType.Method, CallByName(g.Axes(2), StringTable.ReadString(570166), CallType.Get), True)
                    CallByName(SR5, StringTable.ReadString(570139), CallType.Method, CallByName(g.Axes(3), StringTable.ReadString(570166), CallType.Get), True)
                    CallByName(SR5, StringTable.ReadString(570139), CallType.Method, CallByName(g.Axes(4), StringTable.ReadString(570166), CallType.Get), True)

                    .UseXValues = True
                    .UseZValues = True
                    .InflateMargins = True
                    .DataLabelStyle.Visible = False
                    .Legend.Mode = Nevron.Chart.SeriesLegendMode.None

                    N = True

                    ' N is reset per row, so one failing coordinate drops only that row.
                    For i As Int32 = 1 To d.PlotParams.NumRows
                        N = True
                        If Not GeometryMath.InMinMaxNaN(CDbl(d.XYZData(i).X), _
                            CDbl(CallByName(CallByName(CallByName(g.Axes(2), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get)), _
                            CDbl(CallByName(CallByName(CallByName(g.Axes(2), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))) Then
                            N = False
                        End If
                        If Not GeometryMath.InMinMaxNaN(CDbl(d.XYZData(i).Y), _
                            CDbl(CallByName(CallByName(CallByName(g.Axes(0), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get)), _
                            CDbl(CallByName(CallByName(CallByName(g.Axes(0), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))) Then
                            N = False
                        End If
                        If Not GeometryMath.InMinMaxNaN(CDbl(d.XYZData(i).Z), _
                            CDbl(CallByName(CallByName(CallByName(g.Axes(4), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get)), _
                            CDbl(CallByName(CallByName(CallByName(g.Axes(4), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))) Then
                            N = False
                        End If
                        If N Then

                            ' Y goes in as the series value, with X and Z as the X and depth
                            ' values, matching the mesh where Y is the height.
                            .Values.Add(CDbl(d.XYZData(i).Y))

                            .XValues.Add(CDbl(d.XYZData(i).X))

                            .ZValues.Add(CDbl(d.XYZData(i).Z))
                        End If
                    Next i
                End With
            End If
        End Sub

        ''' <summary>
        ''' Only the Show_2D display changes anything. It sets every wall to visibility mode 1, sets
        ''' the chart height to 1, hides both vertical axes and switches to predefined light model
        ''' 0, so the surface reads as a flat map.
        ''' </summary>
        Private Sub Setview2D(ByVal ViewDisplay As _Display, ByRef s As Nevron.Chart.NChart)

            If ViewDisplay = _Display.Show_2D Then
                For Each w As Nevron.Chart.NChartWall In s.Walls
                    w.VisibilityMode = CType(1, Nevron.Chart.WallVisibilityMode)
                Next
                s.Height = 1
                s.Axis(Nevron.Chart.StandardAxis.PrimaryY).Visible = False
                s.Axis(Nevron.Chart.StandardAxis.SecondaryY).Visible = False
                s.LightModel.SetPredefinedLightModel(CType(0, Nevron.GraphicsCore.PredefinedLightModel))

            End If
        End Sub

#End Region

        ''' <summary>
        ''' When the legend is inactive it is hidden and nothing else is set.
        ''' </summary>
        ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
        Public Sub ConfigureLegend(ByRef d As SpInParmsType, ByRef e As SurfacePlot3DType, _
                                   ByRef g As Nevron.Chart.NMeshSurfaceSeries, ByRef i As Nevron.Chart.NLegend)
            ' W is the frame width used for all four outer borders; it stays 0 when the legend
            ' frame is hidden.
            Dim W As Int32

            If e.Legend.Active <> 0 Then
                i.VisibilityMode = CType(0, Nevron.Chart.VisibilityMode)
            Else
                i.VisibilityMode = CType(2, Nevron.Chart.VisibilityMode)
                Exit Sub
            End If

            ' The legend text format depends on SmoothGradient; the two format strings come from
            ' the string table.
            If e.SmoothGradient = _YesNo.Yes Then
                g.Legend.Format = StringTable.ReadString(573972)
            Else
                g.Legend.Format = StringTable.ReadString(573997)
            End If

            ' GLabSymDisplayType 0 selects legend order 0; any other value selects order 2.
            If e.Legend.GLabSymDisplayType = 0 Then
                g.Legend.Order = CType(0, Nevron.Chart.SeriesLegendOrder)
            Else
                g.Legend.Order = CType(2, Nevron.Chart.SeriesLegendOrder)
            End If

            ChartBuilder.ApplyLegendPlacement(e.PlotData.NumGroups, e.Legend, i)

            ' Margins are passed in the order 0, 3, 1, 2.
            i.Padding = ChartBuilder.CreateMargins(e.Legend.Margin(0), e.Legend.Margin(3), e.Legend.Margin(1), e.Legend.Margin(2))
            ChartBuilder.ApplyTitleText(e.Legend.Label, i.Header.Text, i.Header.Inflate, i.Header.TextStyle)
            ChartBuilder.ApplyTitleText(e.Legend.Label2, i.Footer.Text, i.Footer.Inflate, i.Footer.TextStyle)
            If e.Legend.ShowFrame <> 0 Then
                W = e.Legend.Frame.Group(e.Legend.Frame.Grp).Style.Width
            Else
                W = 0
            End If

            ChartBuilder.CreateStrokeStyle(e.Legend.Frame.Group(e.Legend.Frame.Grp), W, i.OuterLeftBorderStyle)

            ChartBuilder.CreateStrokeStyle(e.Legend.Frame.Group(e.Legend.Frame.Grp), W, i.OuterTopBorderStyle)

            ChartBuilder.CreateStrokeStyle(e.Legend.Frame.Group(e.Legend.Frame.Grp), W, i.OuterRightBorderStyle)

            ChartBuilder.CreateStrokeStyle(e.Legend.Frame.Group(e.Legend.Frame.Grp), W, i.OuterBottomBorderStyle)

            ' Inner borders between legend cells are set to zero width, so only the outer frame
            ' can show.
            i.HorizontalBorderStyle.Width = New Nevron.GraphicsCore.NLength(0)

            i.VerticalBorderStyle.Width = New Nevron.GraphicsCore.NLength(0)

            Dim T As Int32
            ' When fill is off, transparency is forced to 100 so the fill colour is not drawn.
            If e.Legend.ShowFill <> 0 Then
                T = e.Legend.Transparency
            Else
                T = 100
            End If

            ChartBuilder.CreateColorFill(e.Legend.Fill.SolidColor, T, i.FillStyle)

            Dim TL As New TextLineStructure
            TL.AllocateArrays()
            ' Legend text style comes from a clone of GroupLabels(0)'s text, and its colour is
            ' copied explicitly afterwards.
            TL = CType(e.Legend.GroupLabels(0).TxT.Clone, TextLineStructure)
            TL.Color = e.Legend.GroupLabels(0).TxT.Color

            ChartBuilder.ApplyTextLineStyle(TL, g.Legend.TextStyle)
            With e.Legend
                ' Mark size scales a base size by SymbolSize / 100. In case 0 the base is 9
                ' points, so SymbolSize 140 gives 12.6 points. In case 1 the base is the label
                ' font size plus 1, so a 10-point font at SymbolSize 100 gives 11 points. Any
                ' other value leaves MarkSize unchanged.
                Select Case .GLabUseActualSymSize
                    Case 0
                        i.Data.MarkSize = New Nevron.GraphicsCore.NSizeL(New Nevron.GraphicsCore.NLength(CSng(9 * (.GroupLabels(0).SymbolSize / 100)), Nevron.GraphicsCore.NGraphicsUnit.Point), _
                 New Nevron.GraphicsCore.NLength(CSng(9 * (.GroupLabels(0).SymbolSize / 100)), Nevron.GraphicsCore.NGraphicsUnit.Point))
                    Case 1
                        i.Data.MarkSize = New Nevron.GraphicsCore.NSizeL(New Nevron.GraphicsCore.NLength(CSng((.GroupLabels(0).TxT.Font.Size + 1) * (.GroupLabels(0).SymbolSize / 100)), Nevron.GraphicsCore.NGraphicsUnit.Point), _
                  New Nevron.GraphicsCore.NLength(CSng((.GroupLabels(0).TxT.Font.Size + 1) * (.GroupLabels(0).SymbolSize / 100)), Nevron.GraphicsCore.NGraphicsUnit.Point))
                End Select
            End With

            ' The formatter follows axis 0's format. Primary and Secondary data use a numeric
            ' formatter and Tertiary uses a date-time formatter; other data kinds leave the series
            ' formatter unchanged.
            Select Case e.Axis(0).Ref.Format.VarDataType
                Case Values.DataKind.Primary, Values.DataKind.Secondary

                    ' Two format strings from the string table are matched. The first always uses
                    ' the automatic format from GetSurFormat. The second uses VarFormat if it is
                    ' set, otherwise the automatic format. Any other non-empty string is used as
                    ' given, and an empty string falls back to the automatic format.
                    If e.Axis(0).Ref.Format.OutNumberFormatString <> "" Then
                        If e.Axis(0).Ref.Format.OutNumberFormatString = StringTable.ReadString(560593) Then
                            g.ValueFormatter = New Nevron.Dom.NNumericValueFormatter(GetSurFormat(e.Axis(0).Ref))
                        ElseIf e.Axis(0).Ref.Format.OutNumberFormatString = StringTable.ReadString(560620) Then
                            If e.Axis(0).Ref.Format.VarFormat <> "" Then
                                g.ValueFormatter = New Nevron.Dom.NNumericValueFormatter(e.Axis(0).Ref.Format.VarFormat)
                            Else
                                g.ValueFormatter = New Nevron.Dom.NNumericValueFormatter(GetSurFormat(e.Axis(0).Ref))
                            End If
                        Else
                            g.ValueFormatter = New Nevron.Dom.NNumericValueFormatter(e.Axis(0).Ref.Format.OutNumberFormatString)
                        End If
                    Else
                        g.ValueFormatter = New Nevron.Dom.NNumericValueFormatter(GetSurFormat(e.Axis(0).Ref))

                    End If
                Case Values.DataKind.Tertiary

                    ' The date branch mirrors the numeric one, with date-time format 0 as the
                    ' fallback in place of GetSurFormat.
                    If e.Axis(0).Ref.Format.OutDateFormatString <> "" Then

                        If e.Axis(0).Ref.Format.OutDateFormatString = StringTable.ReadString(560593) Then
                            g.ValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(CType(0, Nevron.DateTimeValueFormat))

                        ElseIf e.Axis(0).Ref.Format.OutDateFormatString = StringTable.ReadString(560620) Then
                            If e.Axis(0).Ref.Format.VarFormat <> "" Then
                                g.ValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(e.Axis(0).Ref.Format.VarFormat)
                            Else
                                g.ValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(CType(0, Nevron.DateTimeValueFormat))
                            End If
                        Else
                            g.ValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(e.Axis(0).Ref.Format.OutDateFormatString)
                        End If
                    Else
                        g.ValueFormatter = New Nevron.Dom.NDateTimeValueFormatter(CType(0, Nevron.DateTimeValueFormat))
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Builds a numeric format string with decimals chosen automatically from the axis's
        ''' reference values. The values are cloned first so SetAutoDecimals cannot change the
        ''' axis's own RefValue array.
        ''' </summary>
        Private Function GetSurFormat(ByRef d As RefStructure) As String
            Dim G As New NumberFormatStructure
            Dim j As Int32 = d.NumRefs
            Dim r() As Double = CType(d.RefValue.Clone, Double())
            AxisHelper.SetAutoDecimals(j, r, G)
            G.NumFormatCategory = _NumFormatCategory.Number
            G.BuildFormatStrings()
            Return G.OutNumberFormatString
        End Function

        ''' <summary>
        ''' Fills d with Ex.NumPoints random points, stored from index 1. Each coordinate is
        ''' SampleUniform() scaled by the absolute span and offset by the minimum. For example, XMin
        ''' 10, XMax 0 and a sample of 0.25 give 12.5. Because of Abs, a reversed pair extends
        ''' upward from XMin rather than toward XMax.
        ''' </summary>
        Public Sub GenerateRandomData(ByRef Ex As ContourRenderer.ContourDataLimitsType, ByRef d As SurfacePlot3DInType)

            d.PlotParams.Labels.LoadLabels()
            d.PlotParams.NumRows = Ex.NumPoints

            ReDim d.XYZData(d.PlotParams.NumRows)
            Dim Xval As Double
            Dim Yval As Double
            Dim Zval As Double

            Dim xRange As Double = Abs(Ex.XMax - Ex.XMin)
            Dim YRange As Double = Abs(Ex.YMax - Ex.YMin)
            Dim ZRange As Double = Abs(Ex.ZMax - Ex.ZMin)

            For i As Int32 = 1 To Ex.NumPoints
                Xval = DistributionModule.SampleUniform() * xRange + Ex.XMin
                ' CInt rounds to the nearest whole number, taking the even neighbour on an exact
                ' .5, so 2.5 becomes 2 and 3.5 becomes 4.
                If Ex.XIntsOnly <> 0 Then Xval = CInt(Xval)
                d.XYZData(i).X = Xval

                Yval = DistributionModule.SampleUniform() * YRange + Ex.YMin
                If Ex.YIntsOnly <> 0 Then Yval = CInt(Yval)
                d.XYZData(i).Y = Yval

                Zval = DistributionModule.SampleUniform() * ZRange + Ex.ZMin
                If Ex.ZIntsOnly <> 0 Then Zval = CInt(Zval)
                d.XYZData(i).Z = Zval
            Next
        End Sub

        ''' <summary>
        ''' Fills every node of a mesh series' grid with a synthetic wavy surface. X and depth are
        ''' offset by sine and cosine of the indices. The height is sin(j/3)·sin(i/3), with negative
        ''' heights halved and flipped positive. For example, i = 3 and j = 12 give about −0.637,
        ''' stored as about 0.318.
        ''' </summary>
        Private Sub SurfaceMesh(ByVal Args As Nevron.Chart.NMeshSurfaceSeries)
            Dim i As Int32
            Dim j As Int32
            Dim SizeX As Int32 = Args.Data.GridSizeX
            For i = 0 To Args.Data.GridSizeZ - 1
                For j = 0 To SizeX - 1
                    Dim X As Double = 2 + j + Math.Sin(i / 4.0#) * 2.0#
                    Dim z As Double = 1 + i + Math.Cos(j / 4.0#)
                    Dim Y As Double = Math.Sin(j / 3.0#) * Math.Sin(i / 3.0#)
                    If Y < 0.0# Then Y = Math.Abs(Y / 2)

                    ' Arguments are the column j, the row i, then height, X and depth.
                    Args.Data.SetValue(j, i, Y, X, z)
                Next j
            Next i

        End Sub
    End Module
End Namespace
