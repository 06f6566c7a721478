' Fills a scatter-plot description with default settings for one plot subtype, writing straight
' into the caller's variable. It first sizes the arrays it later indexes: grid lines, data bars,
' lines, ticks, legend tables and extra lines. It then sets, in order, the data limits, plotting
' area and symbols, titles, legend, fitted-curve layers and fills, axes, reference ticks and
' border panels. The subtype matters in two places: the enum Select Case picks the symbol format
' source and the group count, and the raw value 11 sets custom legend group text and switches off
' the regression line and the individual-limit fill. Most overlay layers are fully styled but left
' inactive, so switching one on later needs only its Active flag.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module CurveModels

    ''' <summary>
    ''' plot is passed ByRef, so every assignment lands in the caller's variable. Fields set here
    ''' are taken from constants, never from their earlier values; fields not named keep whatever
    ''' the caller had.
    ''' </summary>
    Public Sub ConfigureScatterPlot(ByVal subType As Integer, ByRef plot As LegendStructures.ScatterPlotType)
        ' All of these are Integer locals that start at 0; apart from blackArgb and formatSource
        ' they serve only as loop counters.
        Dim blackArgb, formatSource, entryIndex, groupIndex, gLabIndex, tLabIndex, vLabIndex, sLabIndex, lineIndex, hortIndex, vertIndex As Integer
        Dim barFill As FillStructure
        plot.PlotSubType = subType
        ' This call comes before any Axis(0) to Axis(3) member is set below, so its resets cannot
        ' overwrite the values assigned later in this routine.
        PlotRenderer3.ResetAxisParams(3, plot.Axis)

        ' VB array bounds are inclusive, so ReDim x(1) gives two slots, 0 and 1, and both are
        ' configured in the grid-line blocks further down. The same rule applies to every ReDim in
        ' this routine.
        ReDim plot.GridLine1(1)
        ReDim plot.GridLine2(1)

        ' These allocation calls come before every indexed write into Legend, Labs, PD and Meta
        ' below; any new indexed write must also come after them.
        plot.Legend.InitializeMargins()
        plot.Labs.AllocateArrays()
        plot.PD.AllocateArrays()
        ' Four slots each, 0 to 3, to match the four DataBar, DataLine and DataTick blocks
        ' configured later.
        ReDim plot.DataBar(3)
        ReDim plot.DataLine(3)
        ReDim plot.DataTick(3)
        plot.Meta.AllocateArrays()
        plot.NoInt = 0
        plot.Ex.Version = 0

        plot.Ex.Custom = 0
        ' Both axes get a default range of 0 to 100, with 20 points per group. NumGroups is not
        ' set here but in the subtype Select Case that follows.
        plot.Ex.NumPointsPerGroup = 20
        plot.Ex.XMin = 0
        plot.Ex.XMax = 100
        plot.Ex.XIntsOnly = 0
        plot.Ex.YMin = 0
        plot.Ex.YMax = 100
        plot.Ex.YIntsOnly = 0

        ' The chosen formatSource is passed into the Symbols and ExtraSymbols calls below.
        ' Example: CurveFitManyGroups gives formatSource 2 and two groups. Any subtype not listed
        ' falls to Case Else and gets formatSource 0 and a single group.
        Select Case plot.PlotSubType
            Case _PlotSubType.NonDetects
                formatSource = 2
                plot.Ex.NumGroups = 3
            Case _PlotSubType.ManyGroups, _PlotSubType.ManyGroupsMultiPic
                formatSource = 2
                plot.Ex.NumGroups = 3
            Case _PlotSubType.CurveFitManyGroups
                formatSource = 2
                plot.Ex.NumGroups = 2
            Case Else
                formatSource = 0
                plot.Ex.NumGroups = 1
        End Select

        ' The count is an upper bound, not a length: the literal holds 31 identity entries, 0 to
        ' 30, so the count and the array must be changed together.
        plot.NumPaintListBoxOrder = 30
        plot.PaintListBoxOrder = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}

        ' Each array gets 1001 slots, 0 to 1000, and both are sized together so the same index
        ' refers to a line and its end settings.
        ReDim plot.ExtraLines(1000)
        ReDim plot.ExtraLineAddEnds(1000)

        ' The plotting area is 500 by 500 with white background and interior fills, both shown.
        ' The background frame is configured but hidden by ShowBackgroundFrame = 0.
        plot.PD.DataWidth = 500
        plot.PD.DataHeight = 500
        plot.PD.BackgroundFrame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 4, Color.Black)
        plot.PD.BackgroundFrameAddEnds.SetActive(0)
        plot.PD.BackgroundFill.Reset(Color.White)
        plot.PD.InteriorFill.Reset(Color.White)
        plot.PD.BackgroundTransparency = 0
        plot.PD.InteriorTransparency = 0
        plot.PD.ShowBackgroundFill = 1
        plot.PD.ShowBackgroundFrame = 0
        plot.PD.ShowInteriorFill = 1
        ' Symbols take their format per group, while ExtraSymbols use a single red style. Both
        ' receive the subtype-dependent formatSource, so group subtypes get 2 here and the rest
        ' get 0.
        plot.Symbols.Configure(1, _ObjectNumType.Group, formatSource, 0, Color.White, 100, 1, 140, 80)
        plot.ExtraSymbols.Configure(1, _ObjectNumType.One, formatSource, 1, Color.Red, 100, 1, 140, 80)
        ' NumSyms later sets the upper bound of Legend.GroupOrder and Legend.GroupLabels, so
        ' changing GlobalSettings.DefaultStartIndex changes the length of those legend arrays.
        plot.NumSyms = GlobalSettings.DefaultStartIndex

        ' Margins by index 0 to 3 end up as 12, 30, 12, 12; index 1 is the only wider one.
        plot.PD.Margin(2) = 12
        plot.PD.Margin(3) = 12
        plot.PD.Margin(0) = 12
        plot.PD.Margin(1) = 30
        Dim txt As String
        plot.Labs.Title1(2).InitNormalText11(1, StringTable.ReadString(564964))
        plot.Labs.Title1(2).ApplyLayoutPreset(2)
        txt = StringTable.ReadString(230843)
        plot.Labs.Title2(2).InitNormalText11(1, txt)
        plot.Labs.Title2(2).ApplyLayoutPreset(2)
        LabelSetup.ApplyDefaultTitles(plot.Labs)
        ' Title1(3) is assigned after ApplyDefaultTitles, so its text and layout win over anything
        ' that call sets for this slot. Title1(2) and Title2(2) are set before the call.
        plot.Labs.Title1(3).InitNormalText11(1, StringTable.ReadString(567049))
        plot.Labs.Title1(3).ApplyLayoutPreset(2)

        plot.Legend.Active = 1
        plot.Legend.ActiveOnlyIfMultiGroups = 1
        plot.Legend.NumColumns = 0
        plot.Legend.EntryDirection = 0
        ' NumEntryOrder is an upper bound, so EntryOrder gets four identity entries: 0, 1, 2, 3.
        plot.Legend.NumEntryOrder = 3
        ReDim plot.Legend.EntryOrder(plot.Legend.NumEntryOrder)
        For entryIndex = 0 To plot.Legend.NumEntryOrder
            plot.Legend.EntryOrder(entryIndex) = entryIndex
        Next entryIndex

        ' The legend fill and frame are styled here but hidden, because ShowFill and ShowFrame are
        ' set to 0 below.
        plot.Legend.Fill.Reset(Color.White)
        plot.Legend.Frame.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Black)
        plot.Legend.FrameAddEnds.SetActive(0)
        plot.Legend.Label.InitNormalText10(1, StringTable.ReadString(564978))
        plot.Legend.Label.ApplyLayoutPreset(5)
        plot.Legend.Label2.InitNormalText10(0, StringTable.ReadString(25166))
        plot.Legend.Label2.ApplyLayoutPreset(5)
        plot.Legend.ShiftH = 0
        plot.Legend.ShiftV = 0
        plot.Legend.Width = 200
        plot.Legend.Height = 200
        plot.Legend.Inside = 0
        plot.Legend.ShowFill = 0
        plot.Legend.ShowFrame = 0
        plot.Legend.ShowGroups = 1
        plot.Legend.MarginInsideBetweenColumns = 10
        plot.Legend.MarginInsideBetweenSymText = 7
        ' Inside margins are 10 on all four sides and outer margins are 20 on all four sides.
        plot.Legend.MarginInside(3) = 10
        plot.Legend.MarginInside(0) = 10
        plot.Legend.MarginInside(1) = 10
        plot.Legend.MarginInside(2) = 10
        plot.Legend.Margin(3) = 20
        plot.Legend.Margin(0) = 20
        plot.Legend.Margin(1) = 20
        plot.Legend.Margin(2) = 20
        plot.Legend.SpacingAfter = 0
        plot.Legend.SpacingBefore = 5
        plot.Legend.Order = 0
        plot.Legend.Position = 10
        plot.Legend.Inside = 0
        plot.Legend.Transparency = 0
        plot.Legend.GLabColorSource = 0
        ' GroupOrder has slots 0 to NumSyms, but the loop starts at 1, so slot 0 stays 0. Example:
        ' with NumSyms = 3 the array becomes {0, 1, 2, 3}.
        ReDim plot.Legend.GroupOrder(plot.NumSyms)
        For groupIndex = 1 To plot.NumSyms
            plot.Legend.GroupOrder(groupIndex) = groupIndex
        Next groupIndex
        ' GroupLabels shares the NumSyms bound, but unlike GroupOrder its loop starts at 0, so
        ' every slot, including slot 0, is configured with kind 1.
        plot.Legend.NumGLab = plot.NumSyms
        ReDim plot.Legend.GroupLabels(plot.Legend.NumGLab)
        For gLabIndex = 0 To plot.Legend.NumGLab
            PlotRenderer3.ConfigureLegendGroup(1, gLabIndex, plot.Legend.GroupLabels(gLabIndex))
        Next gLabIndex

        ' Subtype 11 writes group-label slots 1 to 3, so it needs NumSyms to be at least 3, or an
        ' IndexOutOfRangeException is raised. It must run after the configure loop above, or that
        ' loop would replace the text.
        If subType = 11 Then
            plot.Legend.GroupLabels(1).TxT.Text = StringTable.ReadString(567550)
            plot.Legend.GroupLabels(2).TxT.Text = StringTable.ReadString(567567)
            plot.Legend.GroupLabels(3).TxT.Text = StringTable.ReadString(567592)
        End If

        plot.Legend.GLabUseActualSymSize = 1
        plot.Legend.VertSpacingType = 1
        plot.Legend.GLabSymDisplayType = 0
        plot.Legend.TLabColorSource = 0
        plot.Legend.TLabWidthSource = 0
        ' An upper bound of 17 gives 18 text-label slots, all configured with kind 2. Only slots 1
        ' to 8 get text further down; slots 0 and 9 to 17 keep what ConfigureLegendGroup set.
        plot.Legend.NumTLab = 17
        ReDim plot.Legend.TextLabels(plot.Legend.NumTLab)
        For tLabIndex = 0 To plot.Legend.NumTLab
            PlotRenderer3.ConfigureLegendGroup(2, tLabIndex, plot.Legend.TextLabels(tLabIndex))
        Next tLabIndex
        plot.Legend.VLabColorSource = 0
        plot.Legend.VLabWidthSource = 0
        ' The value-label and symbol-label tables each get two slots, 0 and 1, configured with
        ' kinds 3 and 4.
        plot.Legend.NumVLab = 1
        ReDim plot.Legend.ValueLabels2(plot.Legend.NumVLab)
        For vLabIndex = 0 To plot.Legend.NumVLab
            PlotRenderer3.ConfigureLegendGroup(3, vLabIndex, plot.Legend.ValueLabels2(vLabIndex))
        Next vLabIndex
        plot.Legend.SLabColorSource = 0
        plot.Legend.SLabUseActualSymSize = 1
        plot.Legend.SLabDisplayAsSquares = 0
        plot.Legend.NumSLab = 1
        ReDim plot.Legend.SymbolLabels(plot.Legend.NumSLab)
        For sLabIndex = 0 To plot.Legend.NumSLab
            PlotRenderer3.ConfigureLegendGroup(4, sLabIndex, plot.Legend.SymbolLabels(sLabIndex))
        Next sLabIndex
        ' These texts are assigned after the kind-2 configure loop, so the loop cannot overwrite
        ' them.
        plot.Legend.TextLabels(1).TxT.Text = StringTable.ReadString(122350)
        plot.Legend.TextLabels(2).TxT.Text = StringTable.ReadString(14010)
        plot.Legend.TextLabels(3).TxT.Text = StringTable.ReadString(567495)
        plot.Legend.TextLabels(4).TxT.Text = StringTable.ReadString(11812)
        plot.Legend.TextLabels(5).TxT.Text = StringTable.ReadString(10785)
        plot.Legend.TextLabels(6).TxT.Text = StringTable.ReadString(108328)
        plot.Legend.TextLabels(7).TxT.Text = StringTable.ReadString(567452)
        plot.Legend.TextLabels(8).TxT.Text = StringTable.ReadString(567463)

        ' Line gets slots 0 and 1, but the loop starts at 1, so only slot 1 is configured as a red
        ' line and slot 0 keeps its default.
        plot.NumLines = 1
        ReDim plot.Line(plot.NumLines)
        For lineIndex = 1 To plot.NumLines
            plot.Line(lineIndex).Configure(0, 1, 2, 0, 0, 1, 1, Color.Red, "", "", "", "")
        Next lineIndex

        plot.Axis(0).DataBar.Active = 0
        plot.Axis(1).DataBar.Active = 0
        plot.Axis(2).DataBar.Active = 0
        plot.Axis(3).DataBar.Active = 0
        ' All four data lines are off. Their third Configure argument is 0 for indices 0 and 1 and
        ' 1 for indices 2 and 3, the same split used later for MeanLineVert (0) and MeanLineHort
        ' (1).
        plot.DataLine(0).Active = 0
        plot.DataLine(0).Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
        plot.DataLine(0).LineAddEnds.SetActive(0)
        plot.DataLine(1).Active = 0
        plot.DataLine(1).Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
        plot.DataLine(1).LineAddEnds.SetActive(0)
        plot.DataLine(2).Active = 0
        plot.DataLine(2).Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
        plot.DataLine(2).LineAddEnds.SetActive(0)
        plot.DataLine(3).Active = 0
        plot.DataLine(3).Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
        plot.DataLine(3).LineAddEnds.SetActive(0)
        ' The black ARGB value is computed once and used as the second argument for all four bars.
        ' barFill is reset before each SetValues call, so the bars get blue, red, green and yellow
        ' in index order.
        blackArgb = Color.Black.ToArgb
        barFill.Reset(Color.Blue)
        plot.DataBar(0).SetValues(0, blackArgb, 0, 2, 1, barFill, 0, 2, 10)
        barFill.Reset(Color.Red)
        plot.DataBar(1).SetValues(0, blackArgb, 0, 2, 1, barFill, 0, 2, 10)
        barFill.Reset(Color.Green)
        plot.DataBar(2).SetValues(0, blackArgb, 0, 2, 1, barFill, 0, 2, 10)
        barFill.Reset(Color.Yellow)
        plot.DataBar(3).SetValues(0, blackArgb, 0, 2, 1, barFill, 0, 2, 10)
        ' Slot 1 of each grid-line array is a dark-blue horizontal line and slot 0 a dark-red
        ' vertical one. All four start inactive with empty text and with add-ends switched on.
        plot.GridLine1(1).Active = 0
        plot.GridLine1(1).Txt = ""
        plot.GridLine1(1).Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
        plot.GridLine1(1).LineAddEnds.SetActive(1)

        plot.GridLine2(1).Active = 0
        plot.GridLine2(1).Txt = ""
        plot.GridLine2(1).Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 1, Color.DarkBlue)
        plot.GridLine2(1).LineAddEnds.SetActive(1)

        plot.GridLine1(0).Active = 0
        plot.GridLine1(0).Txt = ""
        plot.GridLine1(0).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
        plot.GridLine1(0).LineAddEnds.SetActive(1)


        plot.GridLine2(0).Active = 0
        plot.GridLine2(0).Txt = ""
        plot.GridLine2(0).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.DarkRed)
        plot.GridLine2(0).LineAddEnds.SetActive(1)

        ' Subtype 11 is the only one that leaves the regression line off; every other subtype
        ' starts with it active.
        Select Case subType
            Case 11
                plot.RegLine.Active = 0
            Case Else
                plot.RegLine.Active = 1
        End Select
        ' Each fitted-curve layer from here on is configured per group with the same width
        ' arguments. They differ in Active, colour, add-ends and the per-layer counts and options.
        plot.RegLine.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.RegLine.LineAddEnds.SetActive(0)
        plot.RegLine.Option1 = 0
        ' These layers are inactive but styled: LinRegXY is blue, OrthReg dark green, ConBand
        ' gray, ProbEllipse green, and the rest black.
        plot.RobRegM.Active = 0
        plot.RobRegM.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.RobRegM.LineAddEnds.SetActive(0)
        plot.RobRegM.Option1 = 0
        plot.RobRegQ.Active = 0
        plot.RobRegQ.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.RobRegQ.LineAddEnds.SetActive(0)
        plot.RobRegQ.Option1 = 0
        plot.LinRegXY.Active = 0
        plot.LinRegXY.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Blue)
        plot.LinRegXY.LineAddEnds.SetActive(0)
        plot.LinRegXY.Option1 = 0
        plot.OrthReg.Active = 0
        plot.OrthReg.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.DarkGreen)
        plot.OrthReg.LineAddEnds.SetActive(0)
        plot.OrthReg.Option1 = 0
        ' ResidLine is the only layer in this group with its add-ends switched on.
        plot.ResidLine.Active = 0
        plot.ResidLine.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.ResidLine.LineAddEnds.SetActive(1)
        plot.Poly.Active = 0
        plot.Poly.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.Poly.LineAddEnds.SetActive(0)
        ' The interval layers CLInd, CLMean, ConBand and ProbEllipse, like Poly, use 200
        ' calculation points; the four interval layers also share Alpha = 0.05.
        plot.Poly.NumCalcs = 200
        plot.Poly.Option1 = 2
        plot.CLInd.Active = 0
        plot.CLInd.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.CLInd.LineAddEnds.SetActive(0)
        plot.CLInd.NumCalcs = 200
        plot.CLInd.Alpha = 0.05
        plot.CLMean.Active = 0
        plot.CLMean.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.CLMean.LineAddEnds.SetActive(0)
        plot.CLMean.NumCalcs = 200
        plot.CLMean.Alpha = 0.05
        plot.ConBand.Active = 0
        plot.ConBand.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Gray)
        plot.ConBand.LineAddEnds.SetActive(0)
        plot.ConBand.NumCalcs = 200
        plot.ConBand.Alpha = 0.05
        plot.ProbEllipse.Active = 0
        plot.ProbEllipse.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Green)
        plot.ProbEllipse.LineAddEnds.SetActive(0)
        plot.ProbEllipse.NumCalcs = 200
        plot.ProbEllipse.Alpha = 0.05

        ' CLIndFill follows the same subtype-11 rule as RegLine. All other fills start as No, and
        ' every fill is initialised yellow with 80 as the last argument.
        Select Case subType
            Case 11
                plot.CLIndFill.Active = _YesNo.No
            Case Else
                plot.CLIndFill.Active = _YesNo.Yes
        End Select

        plot.CLIndFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)

        plot.CLMeanFill.Active = _YesNo.No
        plot.CLMeanFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.ConBandFill.Active = _YesNo.No
        plot.ConBandFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.ProbEllipseFill.Active = _YesNo.No
        plot.ProbEllipseFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.RegFill.Active = _YesNo.No
        plot.RegFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.PolyFill.Active = _YesNo.No
        plot.PolyFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.LoessFill.Active = _YesNo.No
        plot.LoessFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.SplineFill.Active = _YesNo.No
        plot.SplineFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.MedSmoothFill.Active = _YesNo.No
        plot.MedSmoothFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)
        plot.ConnFill.Active = _YesNo.No
        plot.ConnFill.Initialize(_ObjectNumType.Group, _ObjectFormatSource.Group, Color.Yellow, 80)

        ' Loess uses 100 calculation points where the other smoothers use 200, with options 40, 1
        ' and 0. MedSmooth uses Option1 = 5 and Spline uses 0.
        plot.Loess.Active = 0
        plot.Loess.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.Loess.LineAddEnds.SetActive(0)
        plot.Loess.NumCalcs = 100
        plot.Loess.Option1 = 40
        plot.Loess.Option2 = 1
        plot.Loess.Option3 = 0
        plot.MedSmooth.Active = 0
        plot.MedSmooth.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.MedSmooth.LineAddEnds.SetActive(0)
        plot.MedSmooth.NumCalcs = 200
        plot.MedSmooth.Option1 = 5
        plot.Spline.Active = 0
        plot.Spline.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.Spline.LineAddEnds.SetActive(0)
        plot.Spline.NumCalcs = 200
        plot.Spline.Option1 = 0
        plot.ConnLine.Active = 0
        plot.ConnLine.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 2, 0, 0, 1, 1, Color.Black)
        plot.ConnLine.LineAddEnds.SetActive(0)
        plot.ConnLine.Option1 = 1
        plot.MeanLineVert.Active = 0
        plot.MeanLineVert.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 0, 0, 0, 1, 1, Color.Black)
        plot.MeanLineVert.LineAddEnds.SetActive(0)
        plot.MeanLineHort.Active = 0
        plot.MeanLineHort.Line.Configure(_ObjectNumType.Group, _ObjectFormatSource.Group, 1, 0, 0, 1, 1, Color.Black)
        plot.MeanLineHort.LineAddEnds.SetActive(0)

        ' Meta holds four extend values, indices 0 to 3, all set to 0, each paired with an active
        ' flag set to 1.
        plot.Meta.iExtend(0) = 0
        plot.Meta.iExtend(1) = 0
        plot.Meta.iExtendActive(0) = 1
        plot.Meta.iExtendActive(1) = 1
        plot.Meta.iExtend(2) = 0
        plot.Meta.iExtend(3) = 0
        plot.Meta.iExtendActive(2) = 1
        plot.Meta.iExtendActive(3) = 1
        ' All four data ticks get identical settings, so they differ only by their index.
        plot.DataTick(0).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
        plot.DataTick(1).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
        plot.DataTick(2).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
        plot.DataTick(3).Configure(0, _ObjectFormatSource.Group, 1, 4, 0, Color.Black)
        ' Axes 0 and 3 are active, with their lines on and the first major-tick argument 1. Axes 1
        ' and 2 are inactive, with lines off and that argument 0. All four axes share Scale 1,
        ' LogBaseId 8 and a vertical line configuration.
        plot.Axis(0).Active = 1
        plot.Axis(0).CrossesAxis = ""
        plot.Axis(0).TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
        plot.Axis(0).TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
        plot.Axis(0).Scale = 1
        plot.Axis(0).LogBaseId = 8
        plot.Axis(0).LogFormat = 0
        plot.Axis(0).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
        plot.Axis(0).LineAddEnds.SetActive(1)
        plot.Axis(0).Line.Active = 1

        plot.Axis(1).Active = 0
        plot.Axis(1).CrossesAxis = ""
        plot.Axis(1).TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
        plot.Axis(1).TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
        plot.Axis(1).Scale = 1
        plot.Axis(1).LogBaseId = 8
        plot.Axis(1).LogFormat = 0
        plot.Axis(1).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
        plot.Axis(1).LineAddEnds.SetActive(1)
        plot.Axis(1).Line.Active = 0
        plot.Axis(2).Active = 0
        plot.Axis(2).CrossesAxis = ""
        plot.Axis(2).TickMajor.ConfigureDefault(0, 1, 6, 0, Color.Black)
        plot.Axis(2).TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
        plot.Axis(2).Scale = 1
        plot.Axis(2).LogBaseId = 8
        plot.Axis(2).LogFormat = 0
        plot.Axis(2).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
        plot.Axis(2).LineAddEnds.SetActive(1)
        plot.Axis(2).Line.Active = 0
        plot.Axis(3).Active = 1
        plot.Axis(3).CrossesAxis = ""
        plot.Axis(3).TickMajor.ConfigureDefault(1, 1, 6, 0, Color.Black)
        plot.Axis(3).TickMinor.ConfigureDefault(0, 1, 3, 0, Color.Black)
        plot.Axis(3).Scale = 1
        plot.Axis(3).LogBaseId = 8
        plot.Axis(3).LogFormat = 0
        plot.Axis(3).Line.Configure(_ObjectNumType.One, _LineDirection.Vertical, 1, Color.Black)
        plot.Axis(3).LineAddEnds.SetActive(1)
        plot.Axis(3).Line.Active = 1

        ' Axes 0 and 1 share one label string and axes 2 and 3 another. The first argument is 1
        ' only for the active axes, 0 and 3, matching their Active flags.
        plot.Axis(0).Label.InitNormalText11(1, StringTable.ReadString(207165))
        plot.Axis(0).Label.ApplyLayoutPreset(6)
        plot.Axis(1).Label.InitNormalText11(0, StringTable.ReadString(207165))
        plot.Axis(1).Label.ApplyLayoutPreset(7)
        plot.Axis(2).Label.InitNormalText11(0, StringTable.ReadString(564971))
        plot.Axis(2).Label.ApplyLayoutPreset(9)
        plot.Axis(3).Label.InitNormalText11(1, StringTable.ReadString(564971))
        plot.Axis(3).Label.ApplyLayoutPreset(9)

        ' With NumRefs = 0 the reference arrays get one slot each, index 0, which is then set to 0
        ' and an empty label.
        plot.Axis(0).Ref.Active = 1
        plot.Axis(0).Ref.MajorType = 0
        plot.Axis(0).Ref.MajorCountIn = 5
        plot.Axis(0).Ref.MajorUnitIn = 10
        plot.Axis(0).Ref.MajorUnitType = 1
        plot.Axis(0).Ref.MajorList = ""
        plot.Axis(0).Ref.MinorType = 0
        plot.Axis(0).Ref.MinorCountIn = 5
        plot.Axis(0).Ref.MinorList = ""
        plot.Axis(0).Ref.ExtendMinorTicks = 1
        plot.Axis(0).Ref.MinHold = ""
        plot.Axis(0).Ref.MaxHold = ""
        plot.Axis(0).Ref.MaxLineStr = ""
        plot.Axis(0).Ref.MaxRefPtStr = ""
        plot.Axis(0).Ref.MinLineStr = ""
        plot.Axis(0).Ref.MinRefPtStr = ""
        plot.Axis(0).Ref.Label.InitNormalText10(1, "")
        plot.Axis(0).Ref.Label.ApplyLayoutPreset(4)
        plot.Axis(0).Ref.Format.Configure(0)
        plot.Axis(0).Ref.Characters = 8
        plot.Axis(0).Ref.NumRefs = 0
        ReDim plot.Axis(0).Ref.RefValue(plot.Axis(0).Ref.NumRefs)
        ReDim plot.Axis(0).Ref.RefLab(plot.Axis(0).Ref.NumRefs)
        plot.Axis(0).Ref.RefValue(0) = 0
        plot.Axis(0).Ref.RefLab(0) = ""

        ' The clone must come after every Axis(0).Ref field is set, or Axis(1) would copy half-set
        ' values. Afterwards Axis(1) differs only in label alignment and in being inactive, both
        ' overall and for its label.
        plot.Axis(1).Ref = CType(plot.Axis(0).Ref.Clone(), RefStructure)

        plot.Axis(1).Ref.Label.HortAlign(0) = 0
        plot.Axis(1).Ref.Label.HortAlign(1) = 0
        plot.Axis(1).Ref.Active = 0
        plot.Axis(1).Ref.Label.Active = 0

        ' The Axis(3) reference block mirrors Axis(0)'s settings, except that its label uses
        ' layout preset 12 instead of 4.
        plot.Axis(3).Ref.Active = 1
        plot.Axis(3).Ref.MajorType = 0
        plot.Axis(3).Ref.MajorCountIn = 5
        plot.Axis(3).Ref.MajorUnitIn = 10
        plot.Axis(3).Ref.MajorUnitType = 1
        plot.Axis(3).Ref.MinorType = 0
        plot.Axis(3).Ref.MinorCountIn = 5
        plot.Axis(3).Ref.MinorList = ""
        plot.Axis(3).Ref.ExtendMinorTicks = 1
        plot.Axis(3).Ref.MinHold = ""
        plot.Axis(3).Ref.MaxHold = ""
        plot.Axis(3).Ref.MaxLineStr = ""
        plot.Axis(3).Ref.MaxRefPtStr = ""
        plot.Axis(3).Ref.MinLineStr = ""
        plot.Axis(3).Ref.MinRefPtStr = ""
        plot.Axis(3).Ref.Label.InitNormalText10(1, "")
        plot.Axis(3).Ref.Label.ApplyLayoutPreset(12)
        plot.Axis(3).Ref.Format.Configure(0)
        plot.Axis(3).Ref.Characters = 8
        plot.Axis(3).Ref.NumRefs = 0
        ReDim plot.Axis(3).Ref.RefValue(plot.Axis(3).Ref.NumRefs)
        ReDim plot.Axis(3).Ref.RefLab(plot.Axis(3).Ref.NumRefs)
        plot.Axis(3).Ref.RefValue(0) = 0
        plot.Axis(3).Ref.RefLab(0) = ""

        ' As with axes 0 and 1, Axis(2) is cloned from the finished Axis(3) reference settings and
        ' then only switched off, together with its label.
        plot.Axis(2).Ref = CType(plot.Axis(3).Ref.Clone(), RefStructure)

        plot.Axis(2).Ref.Active = 0
        plot.Axis(2).Ref.Label.Active = 0
        ' Axes 0 and 1 get grid preset 0 and axes 2 and 3 get preset 1. GridMajor.Active is
        ' cleared after the presets, so a preset cannot switch major grids back on; minor grids
        ' keep whatever their preset sets.
        plot.Axis(0).GridMajor.ApplyPreset(0)
        plot.Axis(0).GridMinor.ApplyPreset(0)
        plot.Axis(1).GridMajor.ApplyPreset(0)
        plot.Axis(1).GridMinor.ApplyPreset(0)
        plot.Axis(2).GridMajor.ApplyPreset(1)
        plot.Axis(2).GridMinor.ApplyPreset(1)
        plot.Axis(3).GridMajor.ApplyPreset(1)
        plot.Axis(3).GridMinor.ApplyPreset(1)

        plot.Axis(0).GridMajor.Active = 0
        plot.Axis(1).GridMajor.Active = 0
        plot.Axis(2).GridMajor.Active = 0
        plot.Axis(3).GridMajor.Active = 0
        ' The Sun layer is off, with 10 by 10 X and Y bins, 90 Z bins and at most 40 petals.
        plot.Sun.Active = 0
        plot.Sun.NumXBins = 10
        plot.Sun.NumYBins = 10
        plot.Sun.NumZBins = 90
        plot.Sun.MaxPetals = 40
        plot.Sun.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Gray)
        plot.Sun.LineAddEnds.SetActive(1)

        ' Each of the four border kinds is configured with 1 for its horizontal panel and 0 for
        ' its vertical panel.
        plot.BorderBoxHort.Configure(1)
        plot.BorderBoxVert.Configure(0)
        plot.BorderDotHort.Configure(1)
        plot.BorderDotVert.Configure(0)
        plot.BorderDTraceHort.Configure(1)
        plot.BorderDTraceVert.Configure(0)
        plot.BorderHistoHort.Configure(1)
        plot.BorderHistoVert.Configure(0)

        ' Each border-order array gets four identity entries, 0 to 3, one array for each
        ' direction.
        ReDim plot.BorderOrderHort(3)
        For hortIndex = 0 To 3
            plot.BorderOrderHort(hortIndex) = hortIndex
        Next hortIndex
        ReDim plot.BorderOrderVert(3)
        For vertIndex = 0 To 3
            plot.BorderOrderVert(vertIndex) = vertIndex
        Next vertIndex

        ' RegLine.Option1 is assigned 0 again as the last step, the same value set with the rest
        ' of RegLine, so the final value does not depend on the steps in between.
        plot.RegLine.Option1 = 0
    End Sub
End Module
End Namespace
