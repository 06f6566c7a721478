' Resets a ScatterPlotType value to its default look for a given plot sub-type and records that
' sub-type. ApplyPlotSubType first reallocates arrays and nested structures: axes, grid lines,
' data bars, data lines, ticks, legend, labels and metadata. It then fills them in, so each With
' block depends on a ReDim or allocation call made earlier in the same method. Most overlays,
' fitted lines and fills are set up but left inactive, while the axes, legend and titles get
' visible defaults. The sub-type changes only the axis label texts, and 31 is the one value
' handled apart from the rest.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure ScatterPlotType
        Implements ICloneable
        ''' <summary>
        ''' Every field it touches is overwritten and every array it ReDims loses its old contents,
        ''' so calling it on a configured plot replaces those settings rather than merging with
        ''' them.
        ''' </summary>
        Friend Sub ApplyPlotSubType(ByVal d As Integer)

            ' The sub-type d is stored here, and it is read again only by the Select Case that
            ' picks the axis label texts.
            Version = 1 ' first version of routine
            PlotSubType = d
            ' ResetAxisParams receives 3 and the Axis array; later blocks index Axis(0) through
            ' Axis(3), so what it leaves in Axis must hold at least four entries.
            PlotRenderer3.ResetAxisParams(3, Axis) ' always have 4 or 6 axis
            ' ReDim without Preserve discards earlier contents; an upper bound of 1 gives two
            ' entries, indices 0 and 1, and both are configured near the end.
            ReDim GridLine1(1) ' Add on 9/24/13
            ReDim GridLine2(1)
            Legend.InitializeMargins() ' Init Legend 
            Labs.Initialize() ' Init Labs
            PointDefaults.AllocateArrays() ' Init PD

            ' An upper bound of 3 gives four entries each for bars, lines and ticks, which matches
            ' the four explicit blocks for indices 0 to 3 further down.
            ReDim DataBar(3)
            ReDim DataLine(3)
            ReDim DataTick(3) ' Add in 9/26/13
            Meta.AllocateArrays() ' Init Meta
            ' Both axes span 0 to 100 with ints-only off; this structure's NumGroups is not set in
            ' this block but further down, to 3.
            With ExtraLines2
                .Version = 0
                .NumPointsPerGroup = 5 ' Hier plots 
                .XMin = 0 ' must specify min and max
                .XMax = 100
                .XIntsOnly = 0
                .YMin = 0
                .YMax = 100
                .YIntsOnly = 0
            End With


            ' Line One
            With Line45
                ' The diagonal reference line is configured but left off, and its fill just below
                ' is off as well, with transparency 80 ready for when it is turned on.
                .Active = 0
                .Txt = "" ' X=Y
                .Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
                .LineAddEnds.SetActive(1)
            End With
            Line45FillActive = 0
            Line45FillDirection = 3
            Line45FillTransparency = 80
            Line45Fill.Reset(Color.Blue)

            ' F is one FillStructure reused for all four data bars, C holds an ARGB integer, and
            ' FormatSrc 2 is passed as the format source to Symbols and ExtraSymbols.
            Dim i As Integer, F As FillStructure, C As Integer
            Dim FormatSrc As Integer = 2

            ExtraLines2.NumGroups = 3

            ' NumPaintListBoxOrder is an upper bound, so the array has 52 slots, 0 to 51. Indices
            ' 0 to 35 map to themselves, and 36, 37 and 38 take 51, 49 and 50. Indices 39 to 51
            ' take i minus 3, which is 36 to 48, so each value from 0 to 51 appears exactly once.
            NumPaintListBoxOrder = 51
            ReDim PaintListBoxOrder(NumPaintListBoxOrder)
            For i = 0 To 35
                PaintListBoxOrder(i) = i
            Next i
            PaintListBoxOrder(36) = 51
            PaintListBoxOrder(37) = 49
            PaintListBoxOrder(38) = 50
            For i = 39 To NumPaintListBoxOrder
                PaintListBoxOrder(i) = i - 3
            Next i

            ' An upper bound of 1000 gives 1001 empty slots for each array; nothing in this method
            ' fills them.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)


            ' PARENT DATA (axis size is specified as a percent of the data size)
            With PointDefaults
                ' The data area is 500 by 500, and the margins set after the data-label block add
                ' space around it.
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



            ' DATA SYMBOLS
            Symbols.Reset(1, _ObjectNumType.Group, FormatSrc, 0, Color.White, 100.0, 1, 140, 80)

            ' Reset is passed Color.White, so group 0's solid fill is changed to black only after
            ' the reset has run.
            RawDataSymbols.Reset(0, _ObjectNumType.Group, _ObjectFormatSource.Group, 0, Color.White, 100.0, 1, 140, 80)
            RawDataSymbols.Group(0).Fill.SolidColor = Color.Black
            With RawDataSymbols
                ' The bound is inclusive, so the loop covers Group(0) through Group(NumGroups) and
                ' gives each one shape -4, half size and no border.
                For i = 0 To .NumGroups
                    With .Group(i)
                        .Shape.Value = -4
                        .PcntSize = 50
                        .BorderWidth = 0
                    End With
                Next i ' added 01/31/03
            End With

            ' ERROR BARS
            PlotRenderer3.InitErrorBarStructure(1, YErrBar) ' lhs
            ' Both error-bar structures go through the same initializer with the same first
            ' argument, 1.
            PlotRenderer3.InitErrorBarStructure(1, XErrBar)


            ' EXTRA SYMBOLS
            ExtraSymbols.Reset(1, _ObjectNumType.One, FormatSrc, 1, Color.Red, 100.0, 1, 140, 80)
            ' NumSyms comes from a global setting and must be set before the legend section, which
            ' sizes GroupOrder and GroupLabels from it.
            NumSyms = GlobalSettings.DefaultStartIndex
            Symbols.ShowSymbols = 1


            ' DATA LABELS
            With DataLabel
                .Active = 0
                ' DataLabelPosition is a field of this structure, not of DataLabel, even though it
                ' sits inside the With block.
                DataLabelPosition = 4
                .InitPlainText8(0, "")
            End With

            ' Three margins get 12 and Margin(1) gets 30, which gives the bottom more room.
            PointDefaults.Margin(2) = 12 ' more space on top
            PointDefaults.Margin(3) = 12
            PointDefaults.Margin(0) = 12
            PointDefaults.Margin(1) = 30           ' more space on bottom


            ' The layout preset is applied after InitPlainText8 has set up the label.
            DataLabel.ApplyLayoutPreset(14)

            DataLabelOverrideColor = 0
            DataLabelOverrideSize = 0


            ' Arrays ******************************************************  
            With Labs
                .Title1(2).InitNormalText11(1, "Scatter Plot")
                .Title1(2).ApplyLayoutPreset(2)

                .Title2(2).InitPlainText9(1, "Y vs X")
                .Title2(2).ApplyLayoutPreset(2)
            End With
            ' This runs after Title1(2) and Title2(2) are filled and receives the whole Labs
            ' structure.
            LabelSetup.ApplyDefaultTitles(Labs)

            With Legend
                .Active = 1
                .ActiveOnlyIfMultiGroups = 1
                .NumColumns = 0
                .EntryDirection = 0
                ' NumEntryOrder is an upper bound, so EntryOrder holds four entries, 0 to 3, in
                ' identity order.
                .NumEntryOrder = 3

                ReDim .EntryOrder(.NumEntryOrder)
                For i = 0 To .NumEntryOrder
                    .EntryOrder(i) = i
                Next i

                .Fill.Reset(Color.White)
                .Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
                .FrameAddEnds.SetActive(0)
                .Label.InitNormalText10(1, "Legend")
                .Label.ApplyLayoutPreset(5)
                .Label2.InitNormalText10(0, "SUB")
                .Label2.ApplyLayoutPreset(5)
                .ShiftH = 0
                .ShiftV = 0
                .Width = 200 ' Default width
                .Height = 200
                .Inside = 0
                .ShowFill = 0
                .ShowFrame = 0
                .ShowGroups = 1
                .MarginInsideBetweenColumns = 10
                .MarginInsideBetweenSymText = 7
                .MarginInside(3) = 10
                .MarginInside(0) = 10
                .MarginInside(1) = 10
                .MarginInside(2) = 10
                .Margin(3) = 20
                .Margin(0) = 20
                .Margin(1) = 20
                .Margin(2) = 20
                .SpacingAfter = 0
                .SpacingBefore = 5
                .Order = 0
                .Position = 10 ' Upper left
                .Inside = 0 ' Outside - Always outside
                .Transparency = 0 ' No transparency
                .GLabColorSource = 0


                ' Group levels Variable SCatter
                ReDim .GroupOrder(NumSyms)
                ' The loop starts at 1, so GroupOrder(0) keeps its default of 0. If NumSyms is 0
                ' the array has a single slot and the loop does not run.
                For i = 1 To NumSyms
                    .GroupOrder(i) = i
                Next i
                ' Each of the four label arrays is sized by its count as an upper bound and
                ' handed, index by index from 0 to the count, to ConfigureLegendGroup with its own
                ' first argument: 1 for group labels, 2 for text labels, 3 for value labels and 4
                ' for symbol labels.
                .NumGLab = NumSyms
                ReDim .GroupLabels(.NumGLab)
                For i = 0 To .NumGLab
                    PlotRenderer3.ConfigureLegendGroup(1, i, .GroupLabels(i))
                Next i
                .GLabUseActualSymSize = 1
                .VertSpacingType = 1
                .GLabSymDisplayType = 0

                ' TRACE levels Variable Line
                .TLabColorSource = 0
                .TLabWidthSource = 0
                ' A count of 17 gives 18 text labels, 0 to 17; the With block below overrides the
                ' texts of 1 to 17, so index 0 keeps whatever ConfigureLegendGroup gave it.
                .NumTLab = 17

                ReDim .TextLabels(.NumTLab)
                For i = 0 To .NumTLab
                    PlotRenderer3.ConfigureLegendGroup(2, i, .TextLabels(i))
                Next i

                .VLabColorSource = 0
                .VLabWidthSource = 0
                .NumVLab = 1
                ReDim .ValueLabels2(.NumVLab)
                For i = 0 To .NumVLab
                    PlotRenderer3.ConfigureLegendGroup(3, i, .ValueLabels2(i))
                Next i

                .SLabColorSource = 0
                .SLabUseActualSymSize = 1
                .SLabDisplayAsSquares = 0
                .NumSLab = 1
                ReDim .SymbolLabels(.NumSLab)
                For i = 0 To .NumSLab
                    PlotRenderer3.ConfigureLegendGroup(4, i, .SymbolLabels(i))
                Next i
            End With

            With Legend
                ' These texts must be set after the ReDim and configure loop above, which would
                ' otherwise replace them.
                .TextLabels(1).TxT.Text = "Line One" ' was  Series1 
                .TextLabels(2).TxT.Text = "test" ' was  Series2 
                .TextLabels(3).TxT.Text = "Series3"
                .TextLabels(4).TxT.Text = "Series3"
                .TextLabels(5).TxT.Text = "Series3"
                .TextLabels(6).TxT.Text = "Series3"
                .TextLabels(7).TxT.Text = "Series3"
                .TextLabels(8).TxT.Text = "Series3"
                .TextLabels(9).TxT.Text = "Series3"
                .TextLabels(10).TxT.Text = "Series3"
                .TextLabels(11).TxT.Text = "Series3"
                .TextLabels(12).TxT.Text = "Series3"
                .TextLabels(13).TxT.Text = "Trace7"
                .TextLabels(14).TxT.Text = "Series 15"
                .TextLabels(15).TxT.Text = "Series 16"
                .TextLabels(16).TxT.Text = "Trace10"
                .TextLabels(17).TxT.Text = "Trace11"
            End With


            ' ***************************************************************************************


            ' ACTIVE LINES
            NumLines = 1
            ' ReDim Line(1) gives two entries, but the loop starts at 1, so only Line(1) is
            ' configured and Line(0) stays at its default.
            ReDim Line(NumLines)
            For i = 1 To NumLines
                With Line(i)
                    .Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
                End With
            Next i

            ' Data bars
            Axis(0).DataBar.Active = 0
            ' The data bars on all four axes are turned off; the DataBar array still receives
            ' colours below.
            Axis(1).DataBar.Active = 0
            Axis(2).DataBar.Active = 0
            Axis(3).DataBar.Active = 0
            ' All four data lines are inactive; entries 2 and 3 differ from 0 and 1 only in the
            ' third ConfigureDetailed argument, 1 instead of 0.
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

            ' Data bars
            C = Color.Black.ToArgb
            ' F is reset before each SetValues call, so bars 0 to 3 get blue, red, green and
            ' yellow fills, and all of them share the black ARGB value held in C.
            F.Reset(Color.Blue)
            DataBar(0).SetValues(0, C, 0, 2, 1, F, 0, 2, 10)
            F.Reset(Color.Red)
            DataBar(1).SetValues(0, C, 0, 2, 1, F, 0, 2, 10)
            F.Reset(Color.Green)
            DataBar(2).SetValues(0, C, 0, 2, 1, F, 0, 2, 10)
            F.Reset(Color.Yellow)
            DataBar(3).SetValues(0, C, 0, 2, 1, F, 0, 2, 10)

            ' For both grid-line sets, index 1 is a horizontal dark blue line and index 0 is a
            ' vertical dark red line, and all four are inactive.
            With GridLine1(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With
            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            NoInt = 0
            CombineGroups = 0
            ' RegLine, RobRegM, RobRegQ, LinRegXY and OrthReg share the same inactive line
            ' settings and Option1 of 0; ResidLine, below, differs only in having its add-ends
            ' active.
            With RegLine
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .Option1 = 0
            End With
            With RobRegM
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .Option1 = 0
            End With
            With RobRegQ
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .Option1 = 0
            End With
            With LinRegXY
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .Option1 = 0
            End With
            With OrthReg
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .Option1 = 0
            End With
            With ResidLine
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(1)
            End With
            With Poly
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                ' The polynomial fit uses 200 calculation points and Option1 2.
                .NumCalcs = 200
                .Option1 = 2
            End With

            ' The four interval and ellipse overlays share 200 calculation points and an alpha of
            ' 0.05, and all start inactive.
            With CLInd
                .Active = 0
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .NumCalcs = 200
                .Alpha = 0.05
            End With
            With CLMean
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .NumCalcs = 200
                .Alpha = 0.05
            End With
            With ConBand
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .NumCalcs = 200
                .Alpha = 0.05
            End With
            With ProbEllipse
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .NumCalcs = 200
                .Alpha = 0.05
            End With
            ' All ten fills start inactive with group-based format, yellow colour and 80 as the
            ' last Initialize argument.
            CLIndFill.Active = _YesNo.No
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

            With Loess
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                ' Loess uses 100 calculation points, half the 200 used by the other smoothers,
                ' with Option1 40.
                .NumCalcs = 100
                .Option1 = 40
                .Option2 = 1
                .Option3 = 0
            End With
            With MedSmooth
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .NumCalcs = 200
                .Option1 = 5
            End With
            With Spline
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .NumCalcs = 200
                .Option1 = 0
            End With
            With ConnLine
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
                .Option1 = 1
            End With
            ' The two mean lines differ only in the third ConfigureDetailed argument, 0 for the
            ' vertical line and 1 for the horizontal line.
            With MeanLineVert
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With
            With MeanLineHort
                .Active = 0
                .Line.ConfigureDetailed(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With

            With Meta
                ' All four extend values are 0 while their active flags are 1;
                ' Meta.AllocateArrays, called earlier, must size both arrays for indices 0 to 3.
                .iExtend(0) = 0
                .iExtend(1) = 0
                .iExtendActive(0) = 1
                .iExtendActive(1) = 1
                .iExtend(2) = 0
                .iExtend(3) = 0
                .iExtendActive(2) = 1
                .iExtendActive(3) = 1
            End With

            ' Data ticks Added 9/26/13
            With DataTick(0)
                ' All four data ticks receive identical Configure arguments.
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black) ' Vertical both ends left
            End With
            With DataTick(1)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black) ' Vertical both ends left
            End With
            With DataTick(2)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black) ' Vertical both ends right
            End With
            With DataTick(3)
                .Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black) ' Vertical both ends right
            End With

            ' AXIS Control
            With Axis(0)
                ' Only axes 0 and 3 are active with visible lines and major ticks; axes 1 and 2
                ' are configured the same way but left off.
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1 ' Added in 8/28/09 After PD Mtg

                ' Every axis gets LogBaseId 8 and LogFormat 0.
                .LogBaseId = 8 ' added 9/8/14
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With
            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1 ' Added in 8/28/09 After PD Mtg

                .LogBaseId = 8 ' added 9/8/14
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With
            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1 ' Added in 8/28/09 After PD Mtg


                .LogBaseId = 8 ' added 9/8/14
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)

                .Line.Active = 0
            End With
            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1 ' Added in 8/28/09 After PD Mtg
                .LogBaseId = 8 ' added 9/8/14
                .LogFormat = 0
                .Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With



            ' Only 31 gives the Y and Right X Axis texts; any other d, including 0 or a negative
            ' value, falls to Case Else. In both branches the first InitNormalText11 argument is 1
            ' only for axes 0 and 3, the two active axes.
            Select Case d
                Case 31
                    Axis(0).Label.InitNormalText11(1, "Y")
                    Axis(0).Label.ApplyLayoutPreset(6)
                    Axis(1).Label.InitNormalText11(0, "Y")
                    Axis(1).Label.ApplyLayoutPreset(7)
                    Axis(2).Label.InitNormalText11(0, "Right X Axis")
                    Axis(2).Label.ApplyLayoutPreset(9)
                    Axis(3).Label.InitNormalText11(1, "Right X Axis")
                    Axis(3).Label.ApplyLayoutPreset(9)
                Case Else
                    Axis(0).Label.InitNormalText11(1, "X")
                    Axis(0).Label.ApplyLayoutPreset(6)
                    Axis(1).Label.InitNormalText11(0, "X")
                    Axis(1).Label.ApplyLayoutPreset(7)
                    Axis(2).Label.InitNormalText11(0, "Right Y")
                    Axis(2).Label.ApplyLayoutPreset(9)
                    Axis(3).Label.InitNormalText11(1, "Right Y")
                    Axis(3).Label.ApplyLayoutPreset(9)
            End Select

            ' REF LINES
            With Axis(0)
                ' With NumRefs at 0, each ReDim gives one slot, index 0, set to 0 and an empty
                ' label.
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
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
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(11)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(1) starts from Axis(0)'s reference settings through Clone, so it must follow
            ' the Axis(0) block; it then changes its label alignment and is switched off.
            Axis(1).Ref = Axis(0).Ref.Clone
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 0
            Axis(1).Ref.Active = 0 ' 5/9/18
            Axis(1).Ref.Label.Active = 0
            With Axis(3)
                .Ref.Active = 1
                .Ref.MajorType = 0
                .Ref.MajorCountIn = 5
                .Ref.MajorUnitIn = 10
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
                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(12)
                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8
                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0
                .Ref.RefLab(0) = ""
            End With
            ' Axis(2) starts from Axis(3)'s reference settings in the same way and is then
            ' switched off along with its label.
            Axis(2).Ref = Axis(3).Ref.Clone

            Axis(2).Ref.Active = 0 ' 5/9/18
            Axis(2).Ref.Label.Active = 0


            Axis(0).GridMajor.ApplyPreset(0) ' 0 means use a tick, not a line
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)

            ' Axes 2 and 3 use grid preset 1, and axes 0 and 1 use preset 0.
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)

            ' SUN PLOT
            With Sun
                ' The sun plot is inactive, with a 10 by 10 grid, 90 Z bins and at most 40 petals.
                .Active = 0
                .NumXBins = 10
                .NumYBins = 10
                .NumZBins = 90
                .MaxPetals = 40
                .Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Gray)
                .LineAddEnds.SetActive(1)
            End With

            ' Each horizontal border structure gets 1 and each vertical one gets 0.
            BorderBoxHort.InitializeDefaults(1)
            BorderBoxVert.InitializeDefaults(0)

            BorderDotHort.ApplyDefaults(1)
            BorderDotVert.ApplyDefaults(0)

            BorderDTraceHort.SetDefaults(1)
            BorderDTraceVert.SetDefaults(0)

            BorderHistoHort.SetDefaults(1)
            BorderHistoVert.SetDefaults(0)

            ' Both border orders are identity lists of four entries, 0 to 3.
            ReDim BorderOrderHort(3)
            For i = 0 To 3
                BorderOrderHort(i) = i
            Next i

            ReDim BorderOrderVert(3)
            For i = 0 To 3
                BorderOrderVert(i) = i
            Next i

            ' This is the last write in the method, so RegLine.Option1 ends at 0 whatever the
            ' earlier steps set.
            RegLine.Option1 = 0 ' "User specified" in ScatterPlotRegLine where the picks are 0-3

        End Sub



    End Structure


End Module
End Namespace
