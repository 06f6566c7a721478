' Resets a scatter-plot settings structure to its defaults for one plot subtype. It sizes the
' arrays, resets the axes, titles and legend, and sets up the fitted-curve overlays, fills, grid
' lines and border plots. A few subtype codes change the outcome: the number of extra-line groups,
' the format source passed to the symbols, the default legend group labels, and whether the
' regression line and the individual-confidence fill start active. Some steps depend on order:
' NumSyms is set before the legend group arrays are sized from it, and the axis 0 and axis 3
' reference settings are completed before they are cloned into axes 1 and 2. Every displayed
' string comes from StringTable by numeric ID.
Imports ZENDEZO

Namespace Reporting
Partial Module LegendStructures
    Partial Public Structure ScatterPlotType
        Implements ICloneable

        ''' <summary>
        ''' Overwrites the structure's fields in place and keeps nothing from a previous call. Each
        ''' ReDim here has no Preserve, so existing array contents are discarded. The subType value
        ''' chooses NumGroups and the symbol format source through the enum Select, and the literal
        ''' codes 11, 20 and 28 are checked later for legend labels, RegLine and CLIndFill.
        ''' </summary>
        Friend Sub Initialize(ByVal subType As Integer)
            Version = 1
            PlotSubType = subType
            ' Runs before the per-axis blocks further down, which then overwrite individual fields
            ' on Axis(0) through Axis(3).
            PlotRenderer3.ResetAxisParams(3, Axis)

            ' In VB the ReDim bound is the upper index, so each grid-line array gets elements 0
            ' and 1. Both are configured below: index 0 as a vertical dark-red line and index 1 as
            ' a horizontal dark-blue line.
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            Labs.Initialize()
            PointDefaults.AllocateArrays()
            ' Upper bound 3 gives four elements, indices 0 to 3, matching the four explicit
            ' DataBar, DataLine and DataTick blocks configured later.
            ReDim DataBar(3)
            ReDim DataLine(3)
            ReDim DataTick(3)

            ' Allocates the arrays that iExtend and iExtendActive use, so it must run before
            ' indices 0 to 3 of those arrays are written near the end of this method.
            Meta.AllocateArrays()

            NoInt = 0
            CombineGroups = 0

            ' Extra-line defaults are a 0 to 100 range on both X and Y, with 20 points per group
            ' and non-integer values allowed. NumGroups is left to the subtype switch below.
            ExtraLines2.Version = 0
            ExtraLines2.Custom = 0
            ExtraLines2.NumPointsPerGroup = 20
            ExtraLines2.XMin = 0.0#
            ExtraLines2.XMax = 100.0#
            ExtraLines2.XIntsOnly = 0
            ExtraLines2.YMin = 0.0#
            ExtraLines2.YMax = 100.0#
            ExtraLines2.YIntsOnly = 0

            Dim DataFS As New FillStructure
            Dim BlueGroupColor As Integer
            Dim Bar3ColorSrc As Integer

            ' Every named subtype branch sets the color source to 2, and they differ only in group
            ' count. For example, CurveFitManyGroups gives Bar3ColorSrc = 2 and NumGroups = 2,
            ' while LagPlot gives 2 and 3. Any subtype not listed falls to Case Else, which gives
            ' 0 and a single group.
            Select Case PlotSubType
                Case Enums._PlotSubType.NonDetects
                    Bar3ColorSrc = 2
                    ExtraLines2.NumGroups = 3

                Case Enums._PlotSubType.LagPlot
                    Bar3ColorSrc = 2
                    ExtraLines2.NumGroups = 3

                Case Enums._PlotSubType.ManyGroups, Enums._PlotSubType.ManyGroupsMultiPic
                    Bar3ColorSrc = 2
                    ExtraLines2.NumGroups = 3

                Case Enums._PlotSubType.CurveFitManyGroups
                    Bar3ColorSrc = 2
                    ExtraLines2.NumGroups = 2

                Case Enums._PlotSubType.MichaelisMenten
                    Bar3ColorSrc = 2
                    ExtraLines2.NumGroups = 2

                Case Else
                    Bar3ColorSrc = 0
                    ExtraLines2.NumGroups = 1

            End Select


            ' The count is stored as an upper index, so a value of 30 goes with 31 entries. The
            ' entries are the identity order 0, 1, 2 … 30, following the same upper-bound
            ' convention as the ReDims.
            NumPaintListBoxOrder = 30
            PaintListBoxOrder = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}

            ' Each array gets 1001 slots, indices 0 to 1000. This method sizes them but does not
            ' fill them.
            ReDim ExtraLines(1000)
            ReDim ExtraLineAddEnds(1000)

            ' The point area defaults to a 500 by 500 data region. The background and interior
            ' fills are white and shown, with no transparency. The background frame is configured
            ' but hidden, because ShowBackgroundFrame is 0.
            PointDefaults.DataWidth = 500
            PointDefaults.DataHeight = 500
            PointDefaults.BackgroundFrame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 4, Color.Black)
            PointDefaults.BackgroundFrameAddEnds.SetActive(0)
            PointDefaults.BackgroundFill.Reset(Color.White)
            PointDefaults.InteriorFill.Reset(Color.White)
            PointDefaults.BackgroundTransparency = 0
            PointDefaults.InteriorTransparency = 0
            PointDefaults.ShowBackgroundFill = 1
            PointDefaults.ShowBackgroundFrame = 0
            PointDefaults.ShowInteriorFill = 1

            ' The Integer chosen by the subtype switch is cast to the format-source enum here, and
            ' this is where the switch reaches symbol formatting. Symbols are set per group, while
            ' ExtraSymbols use a single red format with the same numeric sizes.
            Symbols.Reset(1, Enums._ObjectNumType.Group, CType(Bar3ColorSrc, Enums._ObjectFormatSource), 0, Color.White, 100.0!, 1, 140, 80)
            ExtraSymbols.Reset(1, Enums._ObjectNumType.One, CType(Bar3ColorSrc, Enums._ObjectFormatSource), 1, Color.Red, 100.0!, 1, 140, 80)
            ' NumSyms must be set here, before the legend code below uses it to size GroupOrder
            ' and to set NumGLab.
            NumSyms = GlobalSettings.DefaultStartIndex

            ' Margin indices 0, 2 and 3 get 12, and index 1 gets the larger value of 30.
            PointDefaults.Margin(2) = 12
            PointDefaults.Margin(3) = 12
            PointDefaults.Margin(0) = 12
            PointDefaults.Margin(1) = 30


            ' Title1(2) and Title2(2) are set up before LabelSetup.ApplyDefaultTitles runs.
            Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(564964))
            Labs.Title1(2).ApplyLayoutPreset(2)

            Labs.Title2(2).InitNormalText11(1, StringTable.ReadString(230843))
            Labs.Title2(2).ApplyLayoutPreset(2)

            LabelSetup.ApplyDefaultTitles(Labs)

            ' Title1(3) is configured after ApplyDefaultTitles, so these two calls are the last to
            ' act on that element within Initialize.
            Labs.Title1(3).InitNormalText11(1, StringTable.ReadString(567049))
            Labs.Title1(3).ApplyLayoutPreset(2)


            ' The legend is enabled, but ActiveOnlyIfMultiGroups = 1 makes that conditional on
            ' there being more than one group.
            Legend.Active = 1
            Legend.ActiveOnlyIfMultiGroups = 1
            Legend.NumColumns = 0
            Legend.EntryDirection = 0
            Legend.NumEntryOrder = 3
            ' NumEntryOrder 3 gives four slots, and the inclusive loop fills them with the
            ' identity order 0, 1, 2, 3.
            ReDim Legend.EntryOrder(Legend.NumEntryOrder)
            Dim eo As Integer
            For eo = 0 To Legend.NumEntryOrder
                Legend.EntryOrder(eo) = eo
            Next eo
            Legend.Fill.Reset(Color.White)
            Legend.Frame.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, Color.Black)
            Legend.FrameAddEnds.SetActive(0)

            ' The main legend label and Label2 use the same text size and layout preset 5, and
            ' differ in the first argument: 1 versus 0.
            Legend.Label.InitNormalText10(1, StringTable.ReadString(564978))
            Legend.Label.ApplyLayoutPreset(5)
            Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
            Legend.Label2.ApplyLayoutPreset(5)


            ' The legend defaults to a 200 by 200 box with 10-unit inner margins and 20-unit outer
            ' margins. Both fill and frame are set up but hidden. Inside is assigned 0 here and
            ' again a few lines later, so the legend stays outside in both cases.
            Legend.ShiftH = 0
            Legend.ShiftV = 0
            Legend.Width = 200
            Legend.Height = 200
            Legend.Inside = 0
            Legend.ShowFill = 0
            Legend.ShowFrame = 0
            Legend.ShowGroups = 1
            Legend.MarginInsideBetweenColumns = 10
            Legend.MarginInsideBetweenSymText = 7
            Legend.MarginInside(3) = 10
            Legend.MarginInside(0) = 10
            Legend.MarginInside(1) = 10
            Legend.MarginInside(2) = 10
            Legend.Margin(3) = 20
            Legend.Margin(0) = 20
            Legend.Margin(1) = 20
            Legend.Margin(2) = 20
            Legend.SpacingAfter = 0
            Legend.SpacingBefore = 5
            Legend.Order = 0

            Legend.Position = 10
            Legend.Inside = 0
            Legend.Transparency = 0
            Legend.GLabColorSource = 0
            Dim gi As Integer
            ' GroupOrder is sized from NumSyms, but the loop starts at 1, so index 0 keeps its
            ' default of 0. For example, with NumSyms = 3 the array becomes {0, 1, 2, 3}. If
            ' NumSyms is 0, the loop does not run and the array holds a single 0.
            ReDim Legend.GroupOrder(NumSyms)
            For gi = 1 To NumSyms
                Legend.GroupOrder(gi) = gi
            Next gi

            Legend.NumGLab = NumSyms
            ReDim Legend.GroupLabels(Legend.NumGLab)
            Dim gid As Integer
            ' Unlike GroupOrder, every GroupLabels entry from 0 to NumGLab is configured.
            ' ConfigureLegendGroup is called with kind 1, 2, 3 and 4 for the group, text, value
            ' and symbol label arrays respectively.
            For gid = 0 To Legend.NumGLab
                PlotRenderer3.ConfigureLegendGroup(1, gid, Legend.GroupLabels(gid))
            Next gid

            ' Subtype 11 replaces the default text of group labels 1 to 3. This writes index 3
            ' directly, so it requires NumGLab (that is, NumSyms) to be at least 3, or an
            ' IndexOutOfRangeException is thrown.
            If subType = 11 Then
                Legend.GroupLabels(1).TxT.Text = StringTable.ReadString(567550)
                Legend.GroupLabels(2).TxT.Text = StringTable.ReadString(567567)
                Legend.GroupLabels(3).TxT.Text = StringTable.ReadString(567592)
            End If

            Legend.GLabUseActualSymSize = 1
            Legend.VertSpacingType = 1
            Legend.GLabSymDisplayType = 0

            Legend.TLabColorSource = 0
            Legend.TLabWidthSource = 0
            ' NumTLab 17 gives 18 text-label slots, 0 to 17, and all of them are configured. Only
            ' slots 1 to 8 receive text further down.
            Legend.NumTLab = 17
            ReDim Legend.TextLabels(Legend.NumTLab)
            Dim tid As Integer
            For tid = 0 To Legend.NumTLab
                PlotRenderer3.ConfigureLegendGroup(2, tid, Legend.TextLabels(tid))
            Next tid

            Legend.VLabColorSource = 0
            Legend.VLabWidthSource = 0
            ' The value-label and symbol-label arrays each get upper bound 1, so each has two
            ' configured entries, indices 0 and 1.
            Legend.NumVLab = 1

            ReDim Legend.ValueLabels2(Legend.NumVLab)
            Dim vid As Integer
            For vid = 0 To Legend.NumVLab
                PlotRenderer3.ConfigureLegendGroup(3, vid, Legend.ValueLabels2(vid))
            Next vid

            Legend.SLabColorSource = 0
            Legend.SLabUseActualSymSize = 1
            Legend.SLabDisplayAsSquares = 0

            Legend.NumSLab = 1
            ReDim Legend.SymbolLabels(Legend.NumSLab)
            Dim sid As Integer
            For sid = 0 To Legend.NumSLab
                PlotRenderer3.ConfigureLegendGroup(4, sid, Legend.SymbolLabels(sid))
            Next sid

            ' These assignments require the TextLabels array sized above to reach at least index
            ' 8.
            Legend.TextLabels(1).TxT.Text = StringTable.ReadString(122350)
            Legend.TextLabels(2).TxT.Text = StringTable.ReadString(14010)
            Legend.TextLabels(3).TxT.Text = StringTable.ReadString(567495)
            Legend.TextLabels(4).TxT.Text = StringTable.ReadString(11812)
            Legend.TextLabels(5).TxT.Text = StringTable.ReadString(10785)
            Legend.TextLabels(6).TxT.Text = StringTable.ReadString(108328)
            Legend.TextLabels(7).TxT.Text = StringTable.ReadString(567452)
            Legend.TextLabels(8).TxT.Text = StringTable.ReadString(567463)

            ' The loop starts at 1, so only Line(1) is configured, as a red line, and Line(0)
            ' keeps its default state.
            NumLines = 1
            ReDim Line(NumLines)
            Dim l As Integer

            For l = 1 To NumLines
                Line(l).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
            Next l
            ' The per-axis data bars are switched off on all four axes. The separate DataBar array
            ' configured below is independent of these flags.
            Axis(0).DataBar.Active = 0

            Axis(1).DataBar.Active = 0

            Axis(2).DataBar.Active = 0

            Axis(3).DataBar.Active = 0

            ' All four data lines start inactive. The third ConfigureDetailed argument is 0 for
            ' DataLine(0) and (1) and 1 for (2) and (3), which matches MeanLineVert (0) and
            ' MeanLineHort (1) below. The fitted curves use 2.
            With DataLine(0)
                .Active = 0
                .Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With

            With DataLine(1)
                .Active = 0
                .Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With

            With DataLine(2)
                .Active = 0
                .Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With

            With DataLine(3)
                .Active = 0
                .Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
                .LineAddEnds.SetActive(0)
            End With


            ' BlueGroupColor actually holds Color.Black's ARGB value and is passed to all four
            ' bars. Only DataFS changes between calls: it is reset to blue, red, green and yellow
            ' before DataBar(0) through DataBar(3) respectively.
            BlueGroupColor = Color.Black.ToArgb()
            DataFS.Reset(Color.Blue)
            DataBar(0).SetValues(0, BlueGroupColor, 0, 2, 1, DataFS, 0, 2, 10)

            DataFS.Reset(Color.Red)
            DataBar(1).SetValues(0, BlueGroupColor, 0, 2, 1, DataFS, 0, 2, 10)

            DataFS.Reset(Color.Green)

            DataBar(2).SetValues(0, BlueGroupColor, 0, 2, 1, DataFS, 0, 2, 10)

            DataFS.Reset(Color.Yellow)

            DataBar(3).SetValues(0, BlueGroupColor, 0, 2, 1, DataFS, 0, 2, 10)


            ' All grid-line entries start inactive with empty text, but their line styles and
            ' add-ends are prepared, so switching them on needs no further setup.
            With GridLine1(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(1)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Horizontal, 1, Color.DarkBlue)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine1(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            With GridLine2(0)
                .Active = 0
                .Txt = ""
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.DarkRed)
                .LineAddEnds.SetActive(1)
            End With

            ' Subtype 11 starts with the regression line hidden, and every other subtype starts
            ' with it shown. All other fitted overlays below start inactive regardless of subtype.
            Select Case subType
                Case 11
                    RegLine.Active = 0

                Case Else
                    RegLine.Active = 1
            End Select
            ' The fitted overlays share the same ConfigureDetailed pattern, with third argument 2.
            ' They differ only in color: LinRegXY is blue, OrthReg dark green, ConBand gray,
            ' ProbEllipse green, and the rest black.
            RegLine.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RegLine.LineAddEnds.SetActive(0)
            RegLine.Option1 = 0

            RobRegM.Active = 0
            RobRegM.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RobRegM.LineAddEnds.SetActive(0)
            RobRegM.Option1 = 0

            RobRegQ.Active = 0
            RobRegQ.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            RobRegQ.LineAddEnds.SetActive(0)
            RobRegQ.Option1 = 0

            LinRegXY.Active = 0
            LinRegXY.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Blue)
            LinRegXY.LineAddEnds.SetActive(0)
            LinRegXY.Option1 = 0

            OrthReg.Active = 0
            OrthReg.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.DarkGreen)
            OrthReg.LineAddEnds.SetActive(0)
            OrthReg.Option1 = 0

            ResidLine.Active = 0
            ResidLine.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ' ResidLine is the only line in this group whose add-ends are set active (1). The
            ' regression and smoothing lines around it pass 0.
            ResidLine.LineAddEnds.SetActive(1)

            Poly.Active = 0
            Poly.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            Poly.LineAddEnds.SetActive(0)
            ' Poly draws its curve with 200 calculated points, and its Option1 is 2.
            Poly.NumCalcs = 200
            Poly.Option1 = 2

            CLInd.Active = 0
            CLInd.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            CLInd.LineAddEnds.SetActive(0)
            CLInd.NumCalcs = 200
            ' CLInd, CLMean, ConBand and ProbEllipse all default to Alpha 0.05 and 200 calculated
            ' points, and all start inactive.
            CLInd.Alpha = 0.05

            CLMean.Active = 0
            CLMean.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            CLMean.LineAddEnds.SetActive(0)
            CLMean.NumCalcs = 200
            CLMean.Alpha = 0.05

            ConBand.Active = 0
            ConBand.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Gray)
            ConBand.LineAddEnds.SetActive(0)
            ConBand.NumCalcs = 200
            ConBand.Alpha = 0.05

            ProbEllipse.Active = 0
            ProbEllipse.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Green)
            ProbEllipse.LineAddEnds.SetActive(0)
            ProbEllipse.NumCalcs = 200
            ProbEllipse.Alpha = 0.05

            ' The individual-confidence fill starts on for every subtype except 11, 20 and 28. For
            ' example, subType 20 yields No and subType 5 yields Yes. Initialize is called after
            ' Active is chosen, with the same yellow color and value of 80 that every other fill
            ' uses.
            Select Case subType
                Case 11
                    CLIndFill.Active = Enums._YesNo.No
                Case 20
                    CLIndFill.Active = Enums._YesNo.No
                Case 28
                    CLIndFill.Active = Enums._YesNo.No
                Case Else
                    CLIndFill.Active = Enums._YesNo.Yes
            End Select
            CLIndFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)


            ' Every other fill starts off but gets the same group-based yellow setup, so enabling
            ' one later needs only its Active flag.
            CLMeanFill.Active = Enums._YesNo.No
            CLMeanFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)

            ConBandFill.Active = Enums._YesNo.No
            ConBandFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)

            ProbEllipseFill.Active = Enums._YesNo.No
            ProbEllipseFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)

            RegFill.Active = Enums._YesNo.No
            RegFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)

            PolyFill.Active = Enums._YesNo.No
            PolyFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)
            LoessFill.Active = Enums._YesNo.No
            LoessFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)
            SplineFill.Active = Enums._YesNo.No
            SplineFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)
            MedSmoothFill.Active = Enums._YesNo.No
            MedSmoothFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)
            ConnFill.Active = Enums._YesNo.No
            ConnFill.Initialize(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Color.Yellow, 80)
            Loess.Active = 0
            Loess.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            Loess.LineAddEnds.SetActive(0)

            Loess.NumCalcs = 100                             'Num Points On Curve
            Loess.Option1 = 40                               '% Included
            Loess.Option2 = 1                                'Linear Fit
            Loess.Option3 = 0                                'Incorporate Iterations

            ' The median smoother uses 200 curve points with Option1 = 5. Spline uses 200 points
            ' with Option1 = 0.
            MedSmooth.Active = 0
            MedSmooth.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            MedSmooth.LineAddEnds.SetActive(0)
            MedSmooth.NumCalcs = 200
            MedSmooth.Option1 = 5

            Spline.Active = 0
            Spline.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            Spline.LineAddEnds.SetActive(0)
            Spline.NumCalcs = 200
            Spline.Option1 = 0

            ' The connecting line is off, but its Option1 is preset to 1.
            ConnLine.Active = 0
            ConnLine.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
            ConnLine.LineAddEnds.SetActive(0)
            ConnLine.Option1 = 1

            ' MeanLineVert uses third argument 0 and MeanLineHort uses 1, the same values as the
            ' vertical and horizontal DataLine pairs above.
            MeanLineVert.Active = 0

            MeanLineVert.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
            MeanLineVert.LineAddEnds.SetActive(0)

            MeanLineHort.Active = 0
            MeanLineHort.Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
            MeanLineHort.LineAddEnds.SetActive(0)

            ' Indices 0 to 3 of iExtend are zeroed, and each matching iExtendActive flag is set to
            ' 1. These writes depend on the AllocateArrays call at the top having made both arrays
            ' at least four long.
            Meta.iExtend(0) = 0
            Meta.iExtend(1) = 0
            Meta.iExtendActive(0) = 1
            Meta.iExtendActive(1) = 1
            Meta.iExtend(2) = 0
            Meta.iExtend(3) = 0
            Meta.iExtendActive(2) = 1
            Meta.iExtendActive(3) = 1


            ' The four data ticks get identical settings: group format source, with numeric
            ' arguments 1, 4 and 0, in black.
            With DataTick(0)
                .Configure(0, Enums._ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With

            With DataTick(1)
                .Configure(0, Enums._ObjectFormatSource.Group, 1, 4, 0, Color.Black)

            End With
            With DataTick(2)
                .Configure(0, Enums._ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With
            With DataTick(3)
                .Configure(0, Enums._ObjectFormatSource.Group, 1, 4, 0, Color.Black)
            End With


            ' Only axes 0 and 3 are active with a visible line and major ticks (first argument 1).
            ' Axes 1 and 2 are inactive with hidden lines. All four axes use Scale 1, LogBaseId 8
            ' and LogFormat 0.
            With Axis(0)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1
            End With

            With Axis(1)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0
            End With

            With Axis(2)
                .Active = 0
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 0

            End With
            With Axis(3)
                .Active = 1
                .CrossesAxis = ""
                .TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
                .TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
                .Scale = 1
                .LogBaseId = 8
                .LogFormat = 0
                .Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Vertical, 1, Color.Black)
                .LineAddEnds.SetActive(1)
                .Line.Active = 1


            End With
            ' Axes 0 and 1 share one title string and axes 2 and 3 share another. Only the active
            ' axes, 0 and 3, get first argument 1.
            Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
            Axis(0).Label.ApplyLayoutPreset(6)
            Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
            Axis(1).Label.ApplyLayoutPreset(7)
            Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
            Axis(2).Label.ApplyLayoutPreset(9)
            Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
            Axis(3).Label.ApplyLayoutPreset(9)

            ' The reference settings ask for 5 major divisions with a major unit of 10 and 5 minor
            ' divisions, with no hold values or lists. NumRefs 0 still leaves one slot at index 0,
            ' which is set to 0 and an empty label.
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

                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(4)

                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8

                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0#
                .Ref.RefLab(0) = ""
            End With

            ' Axis(1) takes Axis(0)'s reference settings through Clone and a cast, so everything
            ' on Axis(0).Ref must be finished above this line. After cloning, the copy has both
            ' horizontal alignments zeroed, and it and its label are switched off.
            Axis(1).Ref = CType(Axis(0).Ref.Clone(), RefStructure)
            Axis(1).Ref.Label.HortAlign(0) = 0
            Axis(1).Ref.Label.HortAlign(1) = 0
            Axis(1).Ref.Active = 0
            Axis(1).Ref.Label.Active = 0

            ' Axis(3) repeats the Axis(0) reference defaults but uses label layout preset 12
            ' instead of 4.
            With Axis(3)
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

                .Ref.Label.InitNormalText10(1, "")
                .Ref.Label.ApplyLayoutPreset(12)

                .Ref.Format.SetDefaults(0)
                .Ref.Characters = 8

                .Ref.NumRefs = 0
                ReDim .Ref.RefValue(.Ref.NumRefs)
                ReDim .Ref.RefLab(.Ref.NumRefs)
                .Ref.RefValue(0) = 0.0#
                .Ref.RefLab(0) = ""
            End With

            ' Axis(2) is cloned from the finished Axis(3) reference settings and then deactivated
            ' along with its label, mirroring the Axis(1) step.
            Axis(2).Ref = CType(Axis(3).Ref.Clone(), RefStructure)
            Axis(2).Ref.Active = 0
            Axis(2).Ref.Label.Active = 0

            ' Axes 0 and 1 use grid preset 0 and axes 2 and 3 use preset 1. Every major grid is
            ' then deactivated after the presets, so the final state is off no matter what a
            ' preset sets.
            Axis(0).GridMajor.ApplyPreset(0)
            Axis(0).GridMinor.ApplyPreset(0)
            Axis(1).GridMajor.ApplyPreset(0)
            Axis(1).GridMinor.ApplyPreset(0)
            Axis(2).GridMajor.ApplyPreset(1)
            Axis(2).GridMinor.ApplyPreset(1)
            Axis(3).GridMajor.ApplyPreset(1)
            Axis(3).GridMinor.ApplyPreset(1)
            Axis(0).GridMajor.Active = 0
            Axis(1).GridMajor.Active = 0
            Axis(2).GridMajor.Active = 0
            Axis(3).GridMajor.Active = 0


            ' Sun starts inactive with 10 X bins, 10 Y bins, 90 Z bins and at most 40 petals,
            ' drawn in gray.
            Sun.Active = 0
            Sun.NumXBins = 10
            Sun.NumYBins = 10
            Sun.NumZBins = 90
            Sun.MaxPetals = 40
            Sun.Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.Diagonal, 1, Color.Gray)
            Sun.LineAddEnds.SetActive(1)


            ' Each horizontal border plot is initialized with argument 1 and each vertical one
            ' with 0, across the box, dot, trace and histogram kinds.
            BorderBoxHort.InitializeDefaults(1)
            BorderBoxVert.InitializeDefaults(0)
            BorderDotHort.ApplyDefaults(1)
            BorderDotVert.ApplyDefaults(0)
            BorderDTraceHort.SetDefaults(1)
            BorderDTraceVert.SetDefaults(0)
            BorderHistoHort.SetDefaults(1)
            BorderHistoVert.SetDefaults(0)

            ' Both border order arrays get four slots, 0 to 3, holding the identity order.
            ReDim BorderOrderHort(3)

            Dim bh As Integer
            For bh = 0 To 3
                BorderOrderHort(bh) = bh
            Next bh


            ReDim BorderOrderVert(3)
            Dim bv As Integer
            For bv = 0 To 3
                BorderOrderVert(bv) = bv
            Next bv

            RegLine.Option1 = 0

        End Sub

    End Structure

End Module
End Namespace
