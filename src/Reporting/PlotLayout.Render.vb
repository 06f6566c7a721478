' Renders a scatter plot of weighted, frequency-counted X–Y rows into a metafile, with optional
' regression, smoothing, confidence and ellipse curves, horizontal lines at a mean difference and
' at mean ± multiplier × SD, and a legend. Rows are filtered into per-group point lists and
' running sums; the active curves are computed and widen the data range; then the axes and legend
' are laid out and elements are painted in a user-chosen order. Each active curve feature gets a
' slot ID in Fits.Runs, and slot 0 holds the raw points. The horizontal axis is scaled before the
' curves that sample its range, and the vertical axis only after every curve has extended it.
Imports ZENDEZO

Namespace Reporting
Partial Module PlotLayout


    ''' <summary>
    ''' BAIn and BA are passed ByRef and are written throughout: group counts, curve-fit flags,
    ''' agreement defaults, labels, axis ranges and slopes, legend entries and feature IDs all
    ''' change, so a caller that reuses the same structures sees the values left by this call.
    ''' Worker is only read for CancellationPending. An early Exit Sub leaves whatever was already
    ''' drawn in the metafile, and the Using blocks still dispose the graphics and the metafile.
    ''' </summary>
    Public Sub Render(ByRef BAIn As PlotPresets.BAPlotInType, ByRef BA As PlotPresets.BAPlotType, ByRef Worker As System.ComponentModel.BackgroundWorker)
        ' This procedure draws the plot in the Metafile.  It is separated out
        '   so that it could also be called to draw the
        '   thumbnail plots in the user interface

        If BA.CombineGroups Then
            ' NumGroupsCalc is the number of groups that sums and curves are built for. With
            ' CombineGroups every accepted row is later forced into group 1, so only one set of
            ' statistics and curves exists, while NumGroups keeps the real group count for the
            ' legend.
            BAIn.SpInParms.NumGroupsCalc = 1
        Else
            BAIn.SpInParms.NumGroupsCalc = BAIn.SpInParms.NumGroups
        End If

        ' Local variables
        ' ---------------
        Dim j As Int32
        Dim HasSubjects As Boolean
        Dim doRegression, doRobust, doSmooth As Boolean
        Dim ExtNum As Int32
        Dim Freq As Double
        Dim W As Double
        Dim GroupNo As Int32
        Dim showLines As Boolean
        Dim NGroup As Int32
        ' PA receives one entry per accepted row, packed from index 1 in input order. Rejected
        ' rows leave no gap. The array is trimmed to the accepted count before the border and
        ' element renderers receive it.
        Dim PA() As LegendStructures.PlotArrayType
        Dim NN, NumCodes, SubjN As Int32
        Dim PaintCodes() As Int32
        ' GR holds one record per calculation group, indexed 1..NumGroupsCalc. Loading adds the
        ' count, the frequency, and W-weighted X, Y, XY, X² and Y² sums into it. After
        ' UpdateStatistics, PageWidth and PageHeight are read as intercept and slope (fitted Y =
        ' PageWidth + PageHeight × X). The robust step also stores quartile-point coordinates in
        ' it.
        Dim GR() As LegendStructures.GroupAccumulator
        Dim QC As LegendStructures.GroupCounter
        ' SubjList holds each distinct absolute subject value once, in first-seen order, and
        ' SubjXSum holds the total frequency seen for it; SubjN counts the filled entries. Both
        ' are sized to the row count, which bounds the number of distinct subjects.
        Dim SubjXSum(), SubjList() As Int32
        Dim SumF, SumFW As Double
        Dim TextVal As String
        Dim Wgt As Double
        Dim XMax, XMin, YMax, YMin As Double
        ' The Rob arrays are parallel and indexed by the accepted-row position used in PA. They
        ' are only allocated when a robust regression is active. RobOrder later lists PA positions
        ' in the order used to walk each group when the quartile points are picked.
        Dim RobX(), RobF(), RobW(), RobGroup() As Double
        Dim RobRow(), RobOrder() As Int32
        Dim StoreRob As Boolean
        Dim XOk, YOk As Boolean
        Dim XVal, YVal, ZVal As Double
        Dim XScaled, YScaled As Double
        Dim XScaleType, YScaleType As Int32
        Dim XMinPlot, XMaxPlot, YMinPlot, YMaxPlot As Double
        Dim GroupXMax(), GroupXMin() As Double
        ' Fits.Runs(0).Entries(g) holds group g's plotted points, Fits.Runs(ID) holds each active
        ' curve, and Expanded.Runs(0) holds the points repeated by frequency for the smoothers.
        ' The field names carry data: LineBaselines is scaled X, GlyphAdvances scaled Y,
        ' GlyphOffsets a second Y curve, LineEnds the subject, SpanStarts the actual group,
        ' LineStarts the source row, LineWidths the frequency, LineHeights the weight, SpanWidths
        ' the Z value, and LineTexts the label.
        Dim Fits, Expanded As LegendStructures.CurveHolder
        Dim BoxLeft, BoxRight, BoxTop, BoxBottom As Int32
        Dim k, r1, r2 As Int32
        Dim Found As Boolean
        Dim SortIdx() As Int32
        Dim idx, gNo, nF, iCount As Int32
        Dim Alpha As Double
        Dim iErr As Int32
        Dim LoessParms As ColorPalette.LoessType
        Dim dX As Double
        Dim L1, L0 As Int32
        Dim bBorder, bXTick, bXGrid, bYTick, bYGrid As Boolean
        Dim bBar, bLine, bTick As Boolean
        Dim FS4 As LegendStructures.FillFormatStructure
        Dim Line45X(), Line45Y() As Double
        Dim IntHO, SlHO As Double
        Dim Xp, Yp As Single
        Dim SymSize As Int32
        Dim InRange As Boolean
        Dim SaveColor, SaveSize As Int32
        Dim S2a As LegendStructures.SymbolStructure
        Dim LineInfo As LegendStructures.LineStructure
        Dim Px(), Py() As Double
        Dim Px1(), Py1() As Double
        Dim LFillXY(), LFillXY2() As Double
        Dim LF0, yE As Int32
        Dim iA, bF, yL, [iS] As Int32

        ' Determine coding variables
        ' --------------------------
        For j = 1 To BAIn.SpInParms.NumRows
            ' GroupActual is first copied from Group for every row. When CombineGroups later
            ' collapses Group to 1, each point can still carry its original group for symbol and
            ' line styling.
            BAIn.XYData(j).GroupActual = BAIn.XYData(j).Group
        Next

        BA.CurveFitFlag = 2
        BAIn.SpInParms.CurveFitFlag = 2          ' to prevent Meta from drawing a second parallel line

        ' Initialize Metafile
        BA.Meta.InitializeAxes(BA.PD.Orientation)

        ' Set all default values so you don't have to check if they
        '   are set to default throughout the rest of the program
        ' ---------------------------------------------------------
        BA.PD.AllocateArrays()

        ' In this method the subtype matters only when confidence limits for individual points are
        ' computed, where Radial selects a different mode.
        BA.PlotSubType = CType(BAIn.SpInParms.PlotSubType, Enums._PlotSubType)

        ' ShowAlpha is set to 1 just before the Select, so the Case 1 branch is taken. AlphaFlag
        ' and NoIntFlag become 0, which makes each curve use its own Alpha and makes the group
        ' records take BA.NoInt rather than the _In copies.
        BAIn.SpInParms.ShowAlpha = 1

        ' set up alpha flag
        ' -----------------
        Select Case BAIn.SpInParms.ShowAlpha
            Case 0
                BA.AlphaFlag = 1
                BA.NoIntFlag = 1
            Case 1
                BA.AlphaFlag = 0
                BA.NoIntFlag = 0
        End Select

        ' With DataFlag 0, fixed defaults are filled in and every limit is derived from them. A
        ' mean of 1, an SD of 20 and a multiplier of 2 give limits of 1 − 40 = −39 and 1 + 40 =
        ' 41. The mean and each limit also get bounds 5 below and 5 above, for example −44 and −34
        ' around the lower limit and −4 and 6 around the mean.
        If BAIn.SpInParms.Agreement.DataFlag = 0 Then
            BAIn.SpInParms.Agreement.DiffMean = 1.0#
            BAIn.SpInParms.Agreement.DiffSD = 20.0#
            BAIn.SpInParms.Agreement.DiffMeanLCL = BAIn.SpInParms.Agreement.DiffMean - 5.0#
            BAIn.SpInParms.Agreement.DiffMeanUCL = BAIn.SpInParms.Agreement.DiffMean + 5.0#
            BAIn.SpInParms.Agreement.LmtMultiplier = 2.0#
            BAIn.SpInParms.Agreement.LowLimit = BAIn.SpInParms.Agreement.DiffMean - BAIn.SpInParms.Agreement.LmtMultiplier * BAIn.SpInParms.Agreement.DiffSD
            BAIn.SpInParms.Agreement.LowLimitLCL = BAIn.SpInParms.Agreement.LowLimit - 5.0#
            BAIn.SpInParms.Agreement.LowLimitUCL = BAIn.SpInParms.Agreement.LowLimit + 5.0#
            BAIn.SpInParms.Agreement.UpLimit = BAIn.SpInParms.Agreement.DiffMean + BAIn.SpInParms.Agreement.LmtMultiplier * BAIn.SpInParms.Agreement.DiffSD
            BAIn.SpInParms.Agreement.UpLimitLCL = BAIn.SpInParms.Agreement.UpLimit - 5.0#
            BAIn.SpInParms.Agreement.UpLimitUCL = BAIn.SpInParms.Agreement.UpLimit + 5.0#
        End If

        ' set up alpha's for fill colors - set just in case not set in overlay options
        BA.Alpha_In = BAIn.SpInParms.Alpha
        BA.NoInt_In = BAIn.SpInParms.NoInt

        ' set up path for metafile
        If PathHelper.IsEmptyName(BAIn.SpInParms.MetaFileName) <> 0 Then PathHelper.StripPathFromFileName(BAIn.SpInParms.MetaFileName)
        ' MFName is the name CreateMetafile opens below. If that returns Nothing, the method ends
        ' before any range is computed or anything is drawn, and BA keeps only the settings made
        ' so far.
        BA.MFName = BAIn.SpInParms.MetaFileName

        ' HasSubjects starts False and becomes True during loading once an accepted row has a
        ' nonzero subject. The frequency expansion and the connected-line steps then carry
        ' subjects and split points by them.
        HasSubjects = False
        Using mf As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(BA.MFName)
            ' A Nothing metafile ends the method without an exception, so the caller gets no
            ' drawing and no error.
            If IsNothing(mf) Then Exit Sub

            Using g1 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(mf)
                g1.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                g1.TextRenderingHint = GlobalSettings.ResultPrecision

                AxisHelper.ApplyAxisLabels(BA.Axis, BAIn.SpInParms.Labels)

                ' Set plot area
                ' -------------
                PlotFormFactory.SyncOppositeAxes(BA.Axis(2), BA.Axis(0))
                ' By their use below, Axis(2) and Axis(3) are the horizontal pair and Axis(0) and
                ' Axis(1) the vertical pair: X values go through 2 and 3, Y values through 0 and
                ' 1. Each pair is synchronised before the parameters of all four axes are loaded.
                PlotFormFactory.SyncOppositeAxes(BA.Axis(3), BA.Axis(1))
                AxisScaling.LoadAxisParams(2, BA.Axis(2))
                AxisScaling.LoadAxisParams(3, BA.Axis(3))
                AxisScaling.LoadAxisParams(0, BA.Axis(0))
                AxisScaling.LoadAxisParams(1, BA.Axis(1))

                BA.PD.NumGroups = BAIn.SpInParms.NumGroups
                BA.PD.NumGroupsCalc = BAIn.SpInParms.NumGroupsCalc

                ' NGroup bounds the legend-name and legend-visibility loops. It is the smaller of
                ' NumGroups and DefaultStartIndex, so no more than DefaultStartIndex group names
                ' reach the legend symbols.
                NGroup = SpecialFunctions.Min(GlobalSettings.DefaultStartIndex, BA.PD.NumGroups)

                ' GR, like the other group-indexed arrays, is used from index 1, so its upper
                ' bound equals NumGroupsCalc and element 0 stays unused.
                ReDim GR(BA.PD.NumGroupsCalc)

                ' Determine booleans for regression line and curve fits that
                '   use regression line points (only if robust regressions)
                ' ----------------------------------------------------------
                doRobust = False
                ' Either robust estimate sets doRobust, which in turn makes the Rob arrays get
                ' stored and forces doRegression on below.
                If BA.RobRegM.Active Then doRobust = True
                If BA.RobRegQ.Active Then doRobust = True

                ' QC.Id2 tracks the number of accepted rows while loading and later bounds the
                ' walk over RobOrder.
                QC.Id2 = 0

                StoreRob = doRobust
                If StoreRob Then
                    ReDim RobX(BAIn.SpInParms.NumRows)
                    ReDim RobRow(BAIn.SpInParms.NumRows)
                    ReDim RobF(BAIn.SpInParms.NumRows)
                    ReDim RobW(BAIn.SpInParms.NumRows)
                    ReDim RobGroup(BAIn.SpInParms.NumRows)
                End If

                ' doRegression decides whether the confidence-limit and band curves are computed.
                ' Any feature that depends on the per-group regression sums turns it on. When none
                ' does and the graphics init type is not 1, flagged text in the axes, labels or
                ' legend can still turn it on.
                doRegression = doRobust
                If BA.RegLine.Active Or BA.RegFill.Active Then doRegression = True
                If BA.LinRegXY.Active Then doRegression = True
                If BA.OrthReg.Active Then doRegression = True
                If BA.ResidLine.Active Then doRegression = True
                If BA.CLInd.Active Or BA.CLIndFill.Active Then doRegression = True
                If BA.CLMean.Active Or BA.CLMeanFill.Active Then doRegression = True
                If BA.ConBand.Active Or BA.ConBandFill.Active Then doRegression = True
                If BA.ProbEllipse.Active Or BA.ProbEllipseFill.Active Then doRegression = True
                If Not doRegression And BAIn.SpInParms.GraphicsInitType <> 1 Then
                    If PlotFormFactory.HasFlaggedText(BA.Axis, BA.Labs, BA.Legend) Then doRegression = True
                End If

                ' Assign group names to the symbols used in the legend
                For k = 1 To NGroup
                    ' When NumGroups exceeds DefaultStartIndex, NGroup equals DefaultStartIndex,
                    ' so only the last name copied gets a string-table suffix. For example, with 5
                    ' groups and a start index of 3, names 1 to 3 are copied and the third gets
                    ' the suffix.
                    BA.Symbols.Group(k).Text = BAIn.SpInParms.GroupName(k)
                    If BA.PD.NumGroups > GlobalSettings.DefaultStartIndex AndAlso k = GlobalSettings.DefaultStartIndex Then
                        BA.Symbols.Group(k).Text += StringTable.ReadString(393449)
                    End If
                Next k

                ' Reset group statistics
                ' ----------------------
                For k = 1 To BA.PD.NumGroupsCalc
                    With GR(k)
                        ' Every sum starts at zero for each calculation group. The page count
                        ' comes from BA.NoInt while NoIntFlag is 0 and from the input copy
                        ' otherwise.
                        If BA.NoIntFlag = 0 Then
                            .PageCount = BA.NoInt
                        Else
                            .PageCount = BA.NoInt_In
                        End If
                        .BaselineOffset = 0.0#
                        .KerningAmount = 0.0#
                        .ColumnCount = 0
                        .MinScale = 0.0#
                        .MaxScale = 0.0#
                        .WordSpacing = 0.0#
                        .TextScale = 0.0#
                        .HyphenWidth = 0.0#
                        .LeadingValue = 0.0#
                        .SpaceBefore = 0.0#
                        ' The record also carries the doRobust and doRegression switches, and it
                        ' travels with them into UpdateStatistics and the per-group line drawing.
                        .IsLandscape = doRobust
                        .ShowGridLines = doRegression
                    End With
                Next k

                ' Set up fit structures
                ' ---------------------
                Fits.FrameCount = 0
                ReDim Fits.RunIndices(20)
                ' Each active curve feature takes the next free slot in Fits.Runs, starting at 1
                ' because slot 0 holds the raw points, and a line and its fill share one slot. For
                ' example, with only CLMean and Loess active, CLMean and CLMeanFill get ID 1,
                ' Loess gets 2, and Runs is sized 0..2. Each later read of a slot sits under an
                ' Active test that also reserved it.
                If BA.CLInd.Active Or BA.CLIndFill.Active Then
                    Fits.FrameCount += 1
                    BA.CLInd.ID = Fits.FrameCount
                    BA.CLIndFill.ID = Fits.FrameCount
                End If
                If BA.CLMean.Active Or BA.CLMeanFill.Active Then
                    Fits.FrameCount += 1
                    BA.CLMean.ID = Fits.FrameCount
                    BA.CLMeanFill.ID = Fits.FrameCount
                End If
                If BA.ConBand.Active Or BA.ConBandFill.Active Then
                    Fits.FrameCount += 1
                    BA.ConBand.ID = Fits.FrameCount
                    BA.ConBandFill.ID = Fits.FrameCount
                End If
                If BA.ProbEllipse.Active Or BA.ProbEllipseFill.Active Then
                    Fits.FrameCount += 1
                    BA.ProbEllipse.ID = Fits.FrameCount
                    BA.ProbEllipseFill.ID = Fits.FrameCount
                End If
                ' For Poly, Spline, MedSmooth and Loess, only the line object receives the ID.
                ' Their fills read the curve through the line's ID.
                If BA.Poly.Active Or BA.PolyFill.Active Then
                    Fits.FrameCount += 1
                    BA.Poly.ID = Fits.FrameCount
                End If
                If BA.Spline.Active Or BA.SplineFill.Active Then
                    Fits.FrameCount += 1
                    BA.Spline.ID = Fits.FrameCount
                End If
                If BA.MedSmooth.Active Or BA.MedSmoothFill.Active Then
                    Fits.FrameCount += 1
                    BA.MedSmooth.ID = Fits.FrameCount
                End If
                If BA.Loess.Active Or BA.LoessFill.Active Then
                    Fits.FrameCount += 1
                    BA.Loess.ID = Fits.FrameCount
                End If
                If BA.ResidLine.Active Then
                    Fits.FrameCount += 1
                    BA.ResidLine.ID = Fits.FrameCount
                End If
                If BA.ConnLine.Active Or BA.ConnFill.Active Then
                    Fits.FrameCount += 1
                    BA.ConnLine.ID = Fits.FrameCount
                End If
                ' Runs is sized only after counting, so its upper index equals FrameCount.
                ReDim Fits.Runs(Fits.FrameCount)

                ' doSmooth is true when any of the four smoothers needs the frequency-expanded
                ' copy of the points.
                doSmooth = False
                If BA.Loess.Active Or BA.LoessFill.Active Then doSmooth = True
                If BA.Spline.Active Or BA.SplineFill.Active Then doSmooth = True
                If BA.MedSmooth.Active Or BA.MedSmoothFill.Active Then doSmooth = True
                If BA.Poly.Active Or BA.PolyFill.Active Then doSmooth = True

                ReDim Expanded.Runs(0)
                ReDim Expanded.Runs(0).Entries(BA.PD.NumGroupsCalc)
                ReDim GroupXMax(BA.PD.NumGroupsCalc)
                ReDim GroupXMin(BA.PD.NumGroupsCalc)

                ' reset arrays
                For j = 0 To Fits.FrameCount
                    ' Every slot gets one entry per calculation group, but only slot 0 gets
                    ' per-row arrays here; curve slots are sized later by the step that fills
                    ' them. The group X extremes start at ±1e308 so that the first point placed in
                    ' a group replaces both.
                    Fits.Runs(j).Level = BA.PD.NumGroupsCalc
                    ReDim Fits.Runs(j).Entries(BA.PD.NumGroupsCalc)
                    If j = 0 Then
                        For k = 1 To BA.PD.NumGroupsCalc
                            GroupXMax(k) = -1.0E+308
                            GroupXMin(k) = 1.0E+308
                            With Fits.Runs(0).Entries(k)
                                .LineCount = 0
                                ' The slot 0 arrays are sized to the full row count because any
                                ' group could receive every row. They are trimmed to each group's
                                ' count after loading.
                                ReDim .SpanStarts(BAIn.SpInParms.NumRows)
                                ReDim .LineStarts(BAIn.SpInParms.NumRows)
                                ReDim .LineEnds(BAIn.SpInParms.NumRows)
                                ReDim .LineBaselines(BAIn.SpInParms.NumRows)
                                ReDim .GlyphAdvances(BAIn.SpInParms.NumRows)
                                If HasSubjects Then ReDim .LineEnds(BAIn.SpInParms.NumRows)
                                ' Z values are stored only when a size variable is set. Every read
                                ' of SpanWidths sits under the same RadiusVar test, so the array
                                ' is never touched otherwise.
                                If BAIn.SpInParms.RadiusVar > 0 Then ReDim .SpanWidths(BAIn.SpInParms.NumRows)
                                ReDim .LineTexts(BAIn.SpInParms.NumRows)
                                ReDim .LineHeights(BAIn.SpInParms.NumRows)
                                ReDim .LineWidths(BAIn.SpInParms.NumRows)
                                .GlyphCount = 0
                                .SpanCount = 0
                            End With
                        Next k
                    End If
                Next j

                ' Load the data
                ' -------------
                NN = 0
                ' SumF and SumFW total the frequency and the frequency × weight over the accepted
                ' rows.
                SumF = 0.0#
                SumFW = 0.0#
                ReDim PA(BAIn.SpInParms.NumRows)

                ' Raw values are parsed with the scale types of Axis(2) for X and Axis(0) for Y,
                ' while the plot limits are taken from Axis(3) and Axis(0).
                XScaleType = BA.Axis(2).Scale
                YScaleType = BA.Axis(0).Scale
                XMinPlot = BA.Axis(3).Ref.MinPlot
                YMinPlot = BA.Axis(0).Ref.MinPlot
                XMaxPlot = BA.Axis(3).Ref.MaxPlot
                YMaxPlot = BA.Axis(0).Ref.MaxPlot

                ' The range extremes start at ±1e308 so that the first accepted value replaces
                ' both. If no row is accepted, the fallback after the loop replaces them.
                XMin = 1.0E+308
                XMax = -1.0E+308
                YMin = 1.0E+308
                YMax = -1.0E+308
                BA.PD.ZMin = 1.0E+308
                BA.PD.ZMax = -1.0E+308

                SubjN = 0
                ReDim SubjList(BAIn.SpInParms.NumRows)
                ReDim SubjXSum(BAIn.SpInParms.NumRows)

                For k = 1 To BAIn.SpInParms.NumRows
                    SubjXSum(k) = 0
                Next k

                For L1 = 1 To BAIn.SpInParms.NumRows
                    With BAIn.XYData(L1)
                        ' TryReadValue parses X and Y and reports success in XOk and YOk. A row is
                        ' accepted only if both parse and W = Int(F) × weight is positive. Int
                        ' floors the frequency, so F = 2.9 counts as 2, and F = 0.7 gives 0 and
                        ' drops the row. Negative weights or frequencies are clamped to 0 and also
                        ' drop it.
                        PlotRenderer3.TryReadValue(.X, XScaleType, XVal, XOk)
                        PlotRenderer3.TryReadValue(.Y, YScaleType, YVal, YOk)
                        Wgt = .W
                        If Wgt < 0.0# Then Wgt = 0.0#
                        Freq = Int(.F)
                        If Freq < 0.0# Then Freq = 0.0#
                        W = Freq * Wgt
                        ' Without a size variable, Z is set to −1.7e308, the value treated below
                        ' as "no Z". It is then never folded into ZMin or ZMax and never sizes a
                        ' symbol.
                        If BAIn.SpInParms.RadiusVar > 0 Then
                            ZVal = CDbl(.Z)
                        Else
                            ZVal = -1.7E+308
                        End If

                        TextVal = .Text

                        ' From here on, NN is the 1-based position of the accepted row in PA and
                        ' in the Rob arrays, and QC.Id2 follows it.
                        If YOk And XOk And W > 0.0# Then
                            NN += 1
                            SumF += Freq
                            SumFW += Freq * Wgt
                            QC.Id2 = NN
                            With PA(NN)
                                .X = XVal
                                .Y = YVal
                                .F = Freq
                                .W = Wgt
                                .Z = ZVal
                                .Text = TextVal
                                ' XScaled and YScaled are the values UnscaleValue returns for each
                                ' axis's scale and log base. These, not the raw values, feed the
                                ' regression sums, the plotted points and the curves, while the
                                ' raw values set XMin..YMax below.
                                .XScaled = PlotFormFactory.UnscaleValue(.X, BA.Axis(2).Scale, BA.Axis(2).LogBaseId)
                                .YScaled = PlotFormFactory.UnscaleValue(.Y, BA.Axis(0).Scale, BA.Axis(0).LogBaseId)
                                XScaled = .XScaled
                                YScaled = .YScaled
                                .Subject = BAIn.XYData(L1).Subject
                                If .Subject <> 0 Then HasSubjects = True
                                .Subject = Math.Abs(.Subject)       ' to allow negatives in overwrite records

                                ' Subjects are tallied by a linear search of the distinct list, so
                                ' loading grows with rows × distinct subjects. For example,
                                ' subjects 3, −3 and 5 with frequencies 1, 2 and 1 give SubjList
                                ' {3, 5} and SubjXSum {3, 1}, because the sign was dropped first.
                                Found = False
                                For k = 1 To SubjN
                                    If SubjList(k) = .Subject Then
                                        Found = True
                                        SubjXSum(k) += Freq
                                        Exit For
                                    End If
                                Next k
                                If Not Found Then
                                    SubjN += 1
                                    SubjList(SubjN) = .Subject
                                    SubjXSum(SubjN) += Freq
                                End If

                                ' With CombineGroups, every point goes to group 1 for sums and
                                ' curves, while GroupActual below keeps the row's own group for
                                ' styling.
                                If BA.CombineGroups Then
                                    .Group = 1
                                Else
                                    .Group = BAIn.XYData(L1).Group
                                End If

                                ' Store ActualGroup as different from group if connected
                                '   subject line is drawn between subgroups
                                If BAIn.XYData(L1).GroupActual > 0 Then
                                    ' GroupActual was copied from Group at the start, so a
                                    ' positive group number passes through unchanged; zero or
                                    ' negative values fall back to the computed group.
                                    .GroupActual = BAIn.XYData(L1).GroupActual
                                Else
                                    .GroupActual = .Group
                                End If

                                GroupNo = .Group
                                ' The robust inputs for position NN are the scaled X, the source
                                ' row, the frequency, the weight and the group. The group and
                                ' scaled X later serve as the keys that fill RobOrder.
                                If StoreRob Then
                                    RobX(NN) = XScaled
                                    RobRow(NN) = L1
                                    RobF(NN) = Freq
                                    RobW(NN) = Wgt
                                    RobGroup(NN) = GroupNo
                                End If
                                ' A scaled value of −1.7e308 marks a value the axis scale cannot
                                ' place. Such a point stays in PA and in the raw X/Y range, but it
                                ' is left out of the group's point list, its X range and its
                                ' regression sums.
                                If Not (XScaled = -1.7E+308) And Not (YScaled = -1.7E+308) Then
                                    gNo = .Group
                                    With Fits.Runs(0).Entries(gNo)
                                        .LineCount += 1
                                        .SpanStarts(.LineCount) = PA(NN).GroupActual
                                        .LineStarts(.LineCount) = L1
                                        .LineBaselines(.LineCount) = XScaled
                                        .GlyphAdvances(.LineCount) = YScaled
                                        If HasSubjects Then .LineEnds(.LineCount) = PA(NN).Subject
                                        .LineWidths(.LineCount) = Freq
                                        .LineHeights(.LineCount) = Wgt
                                        ' The group X extremes use scaled X and later set the
                                        ' loess output grid's limits for that group.
                                        If .LineBaselines(.LineCount) > GroupXMax(gNo) Then GroupXMax(gNo) = .LineBaselines(.LineCount)
                                        If .LineBaselines(.LineCount) < GroupXMin(gNo) Then GroupXMin(gNo) = .LineBaselines(.LineCount)
                                        ' ZMin and ZMax span only real Z values, across all
                                        ' groups. They set the symbol-size mapping in the data
                                        ' paint step.
                                        If BAIn.SpInParms.RadiusVar > 0 Then
                                            .SpanWidths(.LineCount) = ZVal
                                            If ZVal <> -1.7E+308 Then
                                                If ZVal > BA.PD.ZMax Then BA.PD.ZMax = ZVal
                                                If ZVal < BA.PD.ZMin Then BA.PD.ZMin = ZVal
                                            End If
                                        End If
                                        .LineTexts(.LineCount) = TextVal
                                    End With

                                    ' group sums for the regressions
                                    With GR(.Group)
                                        ' Each placed point adds 1 to the count, its frequency,
                                        ' and W-weighted X, Y, XY, X² and Y² sums; X·W and Y·W are
                                        ' each added to two fields. For points (1, 2) and (3, 4),
                                        ' both with W = 1, the sums are ΣW = 2, ΣX = 4, ΣY = 6,
                                        ' ΣXY = 14, ΣX² = 10 and ΣY² = 20.
                                        .ColumnCount += 1
                                        .BaselineOffset += Freq
                                        .KerningAmount += W
                                        .MinScale += XScaled * W
                                        .MaxScale += YScaled * W
                                        .WordSpacing += XScaled * W
                                        .TextScale += YScaled * W
                                        .HyphenWidth += XScaled * YScaled * W
                                        .LeadingValue += XScaled * XScaled * W
                                        .SpaceBefore += YScaled * YScaled * W
                                    End With
                                End If
                                ' The plain X and Y extremes use the raw parsed values and include
                                ' every accepted row, whatever its scaled value.
                                If XVal > XMax Then XMax = XVal
                                If XVal < XMin Then XMin = XVal
                                If YVal > YMax Then YMax = YVal
                                If YVal < YMin Then YMin = YVal
                            End With
                        End If
                    End With
                Next L1

                ' With no accepted row, the range falls back to the last values TryReadValue left
                ' in XVal and YVal, with a width of 1 each, so the axes still get a nonzero span.
                ' For example, a last X of 10 gives 10..11.
                If NN = 0 Then
                    XMin = XVal
                    XMax = XVal + 1.0#
                    YMin = YVal
                    YMax = YVal + 1.0#
                End If

                ' Shorten the arrays and expand rows by their frequencies for the smoothing fits
                ' ------------------------------------------------------------------------------
                For k = 1 To Fits.Runs(0).Level
                    With Fits.Runs(0).Entries(k)
                        ' The arrays holding row, X, Y, frequency and weight are trimmed to the
                        ' group's point count. The other per-row arrays keep their full length and
                        ' are only read up to LineCount.
                        ReDim Preserve .LineStarts(.LineCount)
                        ReDim Preserve .LineBaselines(.LineCount)
                        ReDim Preserve .GlyphAdvances(.LineCount)
                        ReDim Preserve .LineWidths(.LineCount)
                        ReDim Preserve .LineHeights(.LineCount)
                    End With
                    ' For the smoothers, each point is repeated by its integer frequency, so a
                    ' group with frequencies 2 and 1 gives 3 expanded points, the first two
                    ' identical. The expanded count is the group's frequency sum, which matches
                    ' the number of copies because every stored frequency was floored by Int.
                    If doSmooth Then
                        With Expanded.Runs(0).Entries(k)
                            .LineCount = CInt(GR(k).BaselineOffset)
                            ReDim .LineBaselines(.LineCount)
                            ReDim .GlyphAdvances(.LineCount)
                            ReDim .LineStarts(.LineCount)
                            ReDim .LineHeights(.LineCount)
                            If HasSubjects Then ReDim .LineEnds(.LineCount)
                            iCount = 0
                            For r1 = 1 To Fits.Runs(0).Entries(k).LineCount
                                For r2 = 1 To CInt(Fits.Runs(0).Entries(k).LineWidths(r1))
                                    iCount += 1
                                    If HasSubjects Then .LineEnds(iCount) = Fits.Runs(0).Entries(k).LineEnds(r1)
                                    .LineBaselines(iCount) = Fits.Runs(0).Entries(k).LineBaselines(r1)
                                    .GlyphAdvances(iCount) = Fits.Runs(0).Entries(k).GlyphAdvances(r1)
                                    .LineHeights(iCount) = Fits.Runs(0).Entries(k).LineHeights(r1)
                                    .LineStarts(iCount) = Fits.Runs(0).Entries(k).LineStarts(r1)
                                Next r2
                            Next r1
                        End With
                    End If
                Next k

                ' Connected lines
                ' ---------------
                If BA.ConnLine.Active Or BA.ConnFill.Active Then
                    ' Connected lines copy each group's points into their own slot, in an order
                    ' set by ConnLine.Option1: 0 keeps input order, 1 orders by scaled X and 2 by
                    ' scaled Y, using the index array from ArgSortDoubles. The subject is copied
                    ' alongside, so the per-subject split at paint time keeps this order.
                    For k = 1 To BA.PD.NumGroupsCalc
                        With Fits.Runs(BA.ConnLine.ID).Entries(k)
                            .LineCount = Fits.Runs(0).Entries(k).LineCount
                            ReDim .LineBaselines(.LineCount)
                            ReDim .GlyphAdvances(.LineCount)
                            If HasSubjects Then ReDim .LineEnds(.LineCount)
                            ReDim SortIdx(.LineCount)
                            Select Case BA.ConnLine.Option1
                                Case 0
                                    For r1 = 1 To .LineCount
                                        SortIdx(r1) = r1
                                    Next r1
                                Case 1
                                    ArraySorter.ArgSortDoubles(.LineCount, Fits.Runs(0).Entries(k).LineBaselines, SortIdx)
                                Case 2
                                    ArraySorter.ArgSortDoubles(.LineCount, Fits.Runs(0).Entries(k).GlyphAdvances, SortIdx)
                            End Select
                            For r1 = 1 To .LineCount
                                idx = SortIdx(r1)
                                If HasSubjects Then .LineEnds(r1) = Fits.Runs(0).Entries(k).LineEnds(idx)
                                .LineBaselines(r1) = Fits.Runs(0).Entries(k).LineBaselines(idx)
                                .GlyphAdvances(r1) = Fits.Runs(0).Entries(k).GlyphAdvances(idx)
                            Next r1
                        End With
                    Next k
                    ' Cancellation is checked between stages. Returning here skips all drawing,
                    ' and the Using blocks dispose the graphics and the metafile.
                    If Worker.CancellationPending Then Exit Sub
                End If

                ' RobOrder is filled from the group and scaled-X keys for the first NN positions.
                ' Its entries are PA positions because the Rob arrays were written at index NN.
                If StoreRob Then
                    ReDim RobOrder(NN)
                    ArraySorter.RankByTwoDoubleKeys(NN, RobGroup, RobX, RobOrder)
                End If

                ' Quartile points for the robust regressions
                ' ------------------------------------------
                If doRobust Then
                    ' For each group, GetIntegerBounds receives the fractions 0.25, 0.5 and 0.75
                    ' with the group's frequency total. Each call returns two integer positions,
                    ' stored in EndPoint, OriginPoint and ControlPoint.
                    ReDim QC.Items(BA.PD.NumGroupsCalc)
                    For k = 1 To BA.PD.NumGroupsCalc
                        With QC.Items(k)
                            CurveFitting.GetIntegerBounds(0.25, GR(k).BaselineOffset, .EndPoint.X, .EndPoint.Y)
                            CurveFitting.GetIntegerBounds(0.5, GR(k).BaselineOffset, .OriginPoint.X, .OriginPoint.Y)
                            CurveFitting.GetIntegerBounds(0.75, GR(k).BaselineOffset, .ControlPoint.X, .ControlPoint.Y)
                        End With
                    Next k
                    ' Rows are walked in RobOrder, and each row advances its group's running
                    ' EdgeCount one unit per frequency, so a row with F = 3 takes three
                    ' consecutive positions. Whenever the count equals one of the six stored
                    ' positions, that row's scaled X and Y are captured, giving two points per
                    ' fraction.
                    For k = 1 To QC.Id2
                        idx = RobOrder(k)
                        gNo = PA(idx).Group
                        With QC.Items(gNo)
                            nF = CInt(PA(idx).F)
                            For r1 = 1 To nF
                                .EdgeCount += 1
                                If .EdgeCount = .EndPoint.X Then
                                    .Top3.Y = PA(idx).YScaled
                                    .Top3.X = PA(idx).XScaled
                                End If
                                If .EdgeCount = .EndPoint.Y Then
                                    .Width3.Y = PA(idx).YScaled
                                    .Width3.X = PA(idx).XScaled
                                End If
                                If .EdgeCount = .OriginPoint.X Then
                                    .Left3.Y = PA(idx).YScaled
                                    .Left3.X = PA(idx).XScaled
                                End If
                                If .EdgeCount = .OriginPoint.Y Then
                                    .Bottom3.Y = PA(idx).YScaled
                                    .Bottom3.X = PA(idx).XScaled
                                End If
                                If .EdgeCount = .ControlPoint.X Then
                                    .Right2.Y = PA(idx).YScaled
                                    .Right2.X = PA(idx).XScaled
                                End If
                                If .EdgeCount = .ControlPoint.Y Then
                                    .Height2.Y = PA(idx).YScaled
                                    .Height2.X = PA(idx).XScaled
                                End If
                            Next r1
                        End With
                    Next k
                    ' The six captured points are copied into the group record that
                    ' DrawBlandAltmanLines later receives: the 0.25 pair into
                    ' RotationAngle/SkewAngle and Opacity/StrokeWidth, the 0.5 pair into DpiX/DpiY
                    ' and DashLength/GapLength, and the 0.75 pair into Brightness/Contrast and
                    ' ClipInset/ClipRadius.
                    For k = 1 To BA.PD.NumGroupsCalc
                        With QC.Items(k)
                            GR(k).RotationAngle = .Top3.X
                            GR(k).SkewAngle = .Top3.Y
                            GR(k).DpiX = .Left3.X
                            GR(k).DpiY = .Left3.Y
                            GR(k).Brightness = .Right2.X
                            GR(k).Contrast = .Right2.Y
                            GR(k).Opacity = .Width3.X
                            GR(k).StrokeWidth = .Width3.Y
                            GR(k).DashLength = .Bottom3.X
                            GR(k).GapLength = .Bottom3.Y
                            GR(k).ClipInset = .Height2.X
                            GR(k).ClipRadius = .Height2.Y
                        End With
                    Next k
                End If

                ' Compute group statistics and model labels
                ' -----------------------------------------
                For k = 1 To BA.PD.NumGroupsCalc
                    ' UpdateStatistics works from the sums just accumulated, and afterwards
                    ' PageWidth and PageHeight act as intercept and slope. The label fields hold
                    ' single values, so each group overwrites them and after the loop they show
                    ' the last group's numbers. The sign of the slope picks which connector string
                    ' goes before its absolute value.
                    PlotRenderer3.UpdateStatistics(GR(k))
                    If BAIn.SpInParms.GraphicsInitType <> 1 Then
                        BAIn.SpInParms.Labels.LabelR = ListSamples.FormatNumberValue(GR(k).TabStopWidth, StringTable.ReadString(561684))
                        BAIn.SpInParms.Labels.LabelA = ListSamples.FormatNumberValue(GR(k).PageWidth, StringTable.ReadString(181898))
                        BAIn.SpInParms.Labels.LabelB = ListSamples.FormatNumberValue(GR(k).PageHeight, StringTable.ReadString(181898))
                        BAIn.SpInParms.Labels.Model = BAIn.SpInParms.Labels.LabelY & StringTable.ReadString(566560) & BAIn.SpInParms.Labels.LabelA &
                            If(GR(k).PageHeight < 0.0#, StringTable.ReadString(1753), StringTable.ReadString(293499)) &
                            ListSamples.FormatNumberValue(Math.Abs(GR(k).PageHeight), StringTable.ReadString(181898)) &
                            StringTable.ReadString(195739) & BAIn.SpInParms.Labels.LabelX
                        BAIn.SpInParms.Labels.LabelM = BAIn.SpInParms.Labels.Model
                    End If
                Next k

                ' Residual lines
                ' --------------
                If BA.ResidLine.Active Then
                    For k = 1 To BA.PD.NumGroupsCalc
                        ' Groups with fewer than two points are skipped, and their slot keeps the
                        ' zero count from its reset, so the residual paint step draws nothing for
                        ' them. Each point gets fitted Y = intercept + slope × X; with intercept 1
                        ' and slope 0.5, a point at X = 4 gets 3.
                        If GR(k).ColumnCount >= 2 Then
                            With Fits.Runs(BA.ResidLine.ID).Entries(k)
                                .LineCount = Fits.Runs(0).Entries(k).LineCount
                                ReDim .LineBaselines(.LineCount)
                                ReDim .GlyphAdvances(.LineCount)
                                For r1 = 1 To Fits.Runs(0).Entries(k).LineCount
                                    .LineBaselines(r1) = Fits.Runs(0).Entries(k).LineBaselines(r1)
                                    .GlyphAdvances(r1) = GR(k).PageWidth + GR(k).PageHeight * .LineBaselines(r1)
                                Next r1
                                ' AccumulateSeriesRange widens YMin and YMax with the fitted
                                ' values, using the vertical axis's scale and log base, so the
                                ' axis covers segment ends that lie outside the data.
                                PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                            End With
                        End If
                    Next k
                End If

                ' Probability ellipses
                ' --------------------
                If BA.ProbEllipse.Active Or BA.ProbEllipseFill.Active Then
                    For k = 1 To BA.PD.NumGroupsCalc
                        If GR(k).ColumnCount >= 2 Then
                            With Fits.Runs(BA.ProbEllipse.ID).Entries(k)
                                ' The ellipse is built from NumCalcs points, with its alpha taken
                                ' from the ellipse settings while AlphaFlag is 0. Its points widen
                                ' the X and Y ranges only if GR(k).IsDirty is set after
                                ' ComputeEllipsePoints, and the outline paint step checks the same
                                ' flag.
                                .LineCount = BA.ProbEllipse.NumCalcs
                                If BA.AlphaFlag = 0 Then
                                    Alpha = BA.ProbEllipse.Alpha
                                Else
                                    Alpha = BA.Alpha_In
                                End If
                                PlotRenderer3.ComputeEllipsePoints(.LineCount, Alpha, GR(k), .LineBaselines, .GlyphAdvances)
                                If GR(k).IsDirty Then
                                    PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                                    PlotFormFactory.AccumulateSeriesRange(.LineCount, .LineBaselines, BA.Axis(3).Scale, BA.Axis(3).LogBaseId, XMin, XMax)
                                End If
                            End With
                        End If
                    Next k
                    If Worker.CancellationPending Then Exit Sub
                End If

                ' Include the agreement lines in the vertical range
                ' -------------------------------------------------
                BA.PD.PointCount = NN
                ' With more than one accepted point, each agreement value widens the vertical
                ' range only if a line or fill that shows it is active. For example, with the
                ' default limits and LowerLine on, YMin becomes at most −39.
                If NN > 1 Then
                    PlotFormFactory.AccumulateValueRange(BA.DiffLine.Active, BAIn.SpInParms.Agreement.DiffMean, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.DiffCILine.Active, BAIn.SpInParms.Agreement.DiffMeanLCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.DiffCIFill.Active, BAIn.SpInParms.Agreement.DiffMeanLCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.DiffCILine.Active, BAIn.SpInParms.Agreement.DiffMeanUCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.DiffCIFill.Active, BAIn.SpInParms.Agreement.DiffMeanUCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LowerLine.Active, BAIn.SpInParms.Agreement.LowLimit, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LimitsFill.Active, BAIn.SpInParms.Agreement.LowLimit, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LowerCILine.Active, BAIn.SpInParms.Agreement.LowLimitLCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LowerCIFill.Active, BAIn.SpInParms.Agreement.LowLimitLCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LowerCILine.Active, BAIn.SpInParms.Agreement.LowLimitUCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LowerCIFill.Active, BAIn.SpInParms.Agreement.LowLimitUCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.UpperLine.Active, BAIn.SpInParms.Agreement.UpLimit, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.LimitsFill.Active, BAIn.SpInParms.Agreement.UpLimit, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.UpperCILine.Active, BAIn.SpInParms.Agreement.UpLimitLCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.UpperCIFill.Active, BAIn.SpInParms.Agreement.UpLimitLCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.UpperCILine.Active, BAIn.SpInParms.Agreement.UpLimitUCL, YMin, YMax)
                    PlotFormFactory.AccumulateValueRange(BA.UpperCIFill.Active, BAIn.SpInParms.Agreement.UpLimitUCL, YMin, YMax)
                End If

                ' Set up the horizontal axes
                ' --------------------------
                BA.PD.LogScale(BA.PD.IndexX) = BA.Axis(2).Scale
                ' The horizontal axes are scaled now, before the fits, because the polynomial fit
                ' and the confidence curves sample Axis(2).Ref.Minimum to Maximum. Both horizontal
                ' axes receive the same data range.
                BA.Axis(2).Ref.DataMax = XMax
                BA.Axis(2).Ref.DataMin = XMin
                BA.Axis(3).Ref.DataMax = XMax
                BA.Axis(3).Ref.DataMin = XMin
                PlotFormFactory.ApplyAxisScale(BA.Axis(2), BA.Axis(3), XMin, XMax, False)
                PlotRenderer3.ComputeAxisRange(BA.Axis(2))
                PlotRenderer3.ComputeAxisRange(BA.Axis(3))
                ' Meta keeps its own copy of the X range. The pixel slope and intercept are
                ' computed from it after layout.
                BA.Meta.Max(BA.Meta.XAxisIndex) = BA.Axis(2).Ref.Maximum
                BA.Meta.Min(BA.Meta.XAxisIndex) = BA.Axis(2).Ref.Minimum

                ' Fit lines
                ' ---------

                ' Loess fits
                If BA.Loess.Active Or BA.LoessFill.Active Then
                    For k = 1 To BA.PD.NumGroupsCalc
                        iErr = 0
                        With Fits.Runs(BA.Loess.ID).Entries(k)
                            ' Loess runs on the group's frequency-expanded points. Option1 is a
                            ' percentage, so 50 gives a span fraction of 0.5, and anything below 1
                            ' is raised to 0.01. Option2 + 1 is passed as P and Option3 as the
                            ' iteration count, and the NumCalcs output points span the group's own
                            ' scaled X range.
                            LoessParms.N = Expanded.Runs(0).Entries(k).LineCount
                            LoessParms.Frac = BA.Loess.Option1 / 100.0#
                            If LoessParms.Frac < 0.01 Then LoessParms.Frac = 0.01
                            If LoessParms.Frac > 99.0# Then LoessParms.Frac = 0.99
                            LoessParms.NumIters = BA.Loess.Option3
                            LoessParms.P = BA.Loess.Option2 + 1
                            LoessParms.XMax = GroupXMax(k)
                            LoessParms.XMin = GroupXMin(k)
                            LoessParms.NumIntervals = BA.Loess.NumCalcs
                            .LineCount = BA.Loess.NumCalcs
                            CurveFitting.BuildLoessIntervals(LoessParms, Expanded.Runs(0).Entries(k).LineBaselines, Expanded.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, iErr)
                            ' Any nonzero error code sets the curve's count to 0, so the range
                            ' update and the drawing use none of its points. The spline, median
                            ' and polynomial steps follow the same rule.
                            If iErr <> 0 Then .LineCount = 0
                            PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                        End With
                    Next k
                End If

                ' Spline fits
                ' -----------
                If BA.Spline.Active Or BA.SplineFill.Active Then
                    For k = 1 To BA.PD.NumGroupsCalc
                        iErr = 0
                        With Fits.Runs(BA.Spline.ID).Entries(k)
                            ' The spline output has NumCalcs points and is built from the expanded
                            ' points, with Option1 + 1 as its parameter.
                            .LineCount = BA.Spline.NumCalcs
                            CurveFitting.FitSmoothingCurve(Expanded.Runs(0).Entries(k).LineCount, .LineCount, BA.Spline.Option1 + 1, Expanded.Runs(0).Entries(k).LineBaselines, Expanded.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, iErr)
                            If iErr <> 0 Then .LineCount = 0
                            PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                        End With
                    Next k
                End If

                ' Med smooth fits
                ' ---------------
                If BA.MedSmooth.Active Or BA.MedSmoothFill.Active Then
                    For k = 1 To BA.PD.NumGroupsCalc
                        iErr = 0
                        With Fits.Runs(BA.MedSmooth.ID).Entries(k)
                            ' Median smoothing produces as many points as the expanded input, with
                            ' Option1 as its parameter.
                            .LineCount = Expanded.Runs(0).Entries(k).LineCount
                            CurveFitting.SmoothSeries(Expanded.Runs(0).Entries(k).LineCount, BA.MedSmooth.Option1, Expanded.Runs(0).Entries(k).LineBaselines, Expanded.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, iErr)
                            If iErr <> 0 Then .LineCount = 0
                            PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                        End With
                    Next k
                End If

                ' Poly fits
                ' ---------
                If BA.Poly.Active Or BA.PolyFill.Active Then
                    For k = 1 To BA.PD.NumGroupsCalc
                        iErr = 0
                        With Fits.Runs(BA.Poly.ID).Entries(k)
                            ' The polynomial curve is evaluated at NumCalcs points between the
                            ' horizontal axis limits, so it depends on the axis range set above
                            ' rather than on the group's own X range.
                            .LineCount = BA.Poly.NumCalcs
                            CurveFitting.FitPolynomialCurve(Expanded.Runs(0).Entries(k).LineCount, .LineCount, BA.Poly, BA.Axis(2).Ref.Minimum,
                              BA.Axis(2).Ref.Maximum, Expanded.Runs(0).Entries(k).LineBaselines,
                              Expanded.Runs(0).Entries(k).GlyphAdvances, .LineBaselines, .GlyphAdvances, iErr)
                            If iErr <> 0 Then .LineCount = 0
                            PlotFormFactory.AccumulateSeriesRange(.LineCount, .GlyphAdvances, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                        End With
                    Next k
                End If

                ' Compute confidence and probability curves
                ' -----------------------------------------
                If doRegression Then
                    ' The X step spreads CLInd.NumCalcs points evenly over the horizontal axis;
                    ' with an axis of 0..100 and 101 points, dX is 1. This one step also spaces
                    ' the mean and band curves.
                    dX = (BA.Axis(2).Ref.Maximum - BA.Axis(2).Ref.Minimum) / (BA.CLInd.NumCalcs - 1)
                    ' Curves are computed only with a positive step and with CurveFitFlag at 2,
                    ' which the start of the method sets.
                    If dX > 0.0# AndAlso BAIn.SpInParms.CurveFitFlag = 2 Then
                        For k = 1 To BA.PD.NumGroupsCalc
                            If BA.CLIndFill.Active Or BA.CLInd.Active Then
                                ' confidence limits
                                ' -----------------
                                With Fits.Runs(BA.CLInd.ID).Entries(k)
                                    ' Each curve stores one bound in GlyphAdvances and the other
                                    ' in GlyphOffsets on the same X grid. The line steps draw them
                                    ' as two curves, and the fill steps shade between them.
                                    .LineCount = BA.CLInd.NumCalcs
                                    ReDim .LineBaselines(.LineCount)
                                    ReDim .GlyphAdvances(.LineCount)
                                    ReDim .GlyphOffsets(.LineCount)
                                    For r1 = 1 To .LineCount
                                        .LineBaselines(r1) = BA.Axis(2).Ref.Minimum + (r1 - 1) * dX
                                    Next r1
                                    If BA.AlphaFlag = 0 Then
                                        Alpha = BA.CLInd.Alpha
                                    Else
                                        Alpha = BA.Alpha_In
                                    End If
                                    ' The Radial subtype passes mode 4 to ComputeSigmaPoints
                                    ' instead of 1. The mean limits use mode 2 and the band uses
                                    ' mode 3.
                                    Select Case BA.PlotSubType
                                        Case Enums._PlotSubType.Radial
                                            PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 4, GR(k), Alpha, .GlyphAdvances, .GlyphOffsets)
                                        Case Else
                                            PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 1, GR(k), Alpha, .GlyphAdvances, .GlyphOffsets)
                                    End Select
                                    ' UpdateDataExtremes widens YMin and YMax with both bounds, so
                                    ' the vertical axis covers the whole band.
                                    PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                                End With
                            End If

                            If BA.CLMeanFill.Active Or BA.CLMean.Active Then
                                ' confidence limits for mean
                                ' --------------------------
                                With Fits.Runs(BA.CLMean.ID).Entries(k)
                                    .LineCount = BA.CLMean.NumCalcs
                                    ReDim .LineBaselines(.LineCount)
                                    ReDim .GlyphAdvances(.LineCount)
                                    ReDim .GlyphOffsets(.LineCount)
                                    For r1 = 0 To .LineCount
                                        .LineBaselines(r1) = BA.Axis(2).Ref.Minimum + (r1 - 1) * dX
                                    Next r1
                                    If BA.AlphaFlag = 0 Then
                                        Alpha = BA.CLMean.Alpha
                                    Else
                                        Alpha = BA.Alpha_In
                                    End If
                                    PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 2, GR(k), Alpha, .GlyphAdvances, .GlyphOffsets)
                                    PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                                End With
                            End If

                            If BA.ConBand.Active Or BA.ConBandFill.Active Then
                                ' confidence band
                                ' ---------------
                                With Fits.Runs(BA.ConBand.ID).Entries(k)
                                    .LineCount = BA.ConBand.NumCalcs
                                    ReDim .LineBaselines(.LineCount)
                                    ReDim .GlyphAdvances(.LineCount)
                                    ReDim .GlyphOffsets(.LineCount)
                                    For r1 = 0 To .LineCount
                                        .LineBaselines(r1) = BA.Axis(2).Ref.Minimum + (r1 - 1) * dX
                                    Next r1
                                    If BA.AlphaFlag = 0 Then
                                        Alpha = BA.ConBand.Alpha
                                    Else
                                        Alpha = BA.Alpha_In
                                    End If
                                    PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 3, GR(k), Alpha, .GlyphAdvances, .GlyphOffsets)
                                    PlotFormFactory.UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, BA.Axis(0).Scale, BA.Axis(0).LogBaseId, YMin, YMax)
                                End With
                            End If
                        Next k
                    End If
                End If

                ' Only now is the vertical range final. It covers the data, residual ends,
                ' ellipses, agreement lines, smoothers and confidence bounds, and both vertical
                ' axes take it.
                BA.Axis(0).Ref.DataMax = YMax
                BA.Axis(0).Ref.DataMin = YMin

                BA.Axis(1).Ref.DataMax = YMax
                BA.Axis(1).Ref.DataMin = YMin

                ' set up axes and plot area
                ' -------------------------
                AxisScaling.SetAxisLines(BA)

                BA.PD.LogScale(BA.PD.IndexY) = BA.Axis(0).Scale
                ' ApplyAxisScale turns the accumulated Y range into the vertical axis scale,
                ' mirroring the horizontal call made before the fits.
                PlotFormFactory.ApplyAxisScale(BA.Axis(0), BA.Axis(1), YMin, YMax, False)
                If Worker.CancellationPending Then Exit Sub

                ' PA is trimmed to the accepted rows before the border and element renderers
                ' receive it.
                ReDim Preserve PA(NN)

                ' Label, title and comment templates are filled from the input parameters, which
                ' include the model and statistic labels built above, so this step has to follow
                ' the statistics step.
                PlotRenderer3.FillTemplateText(BA.Axis(2).Label, BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Axis(3).Label, BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Axis(0).Label, BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Axis(1).Label, BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title1(2), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title2(2), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title1(3), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title2(3), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title1(0), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title2(0), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title1(1), BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Labs.Title2(1), BAIn.SpInParms)
                For k = 1 To BA.Labs.NumComments
                    PlotRenderer3.FillTemplateText(BA.Labs.Comments(k), BAIn.SpInParms)
                Next k
                PlotRenderer3.FillTemplateText(BA.Legend.Label, BAIn.SpInParms)
                PlotRenderer3.FillTemplateText(BA.Legend.Label2, BAIn.SpInParms)
                If Worker.CancellationPending Then Exit Sub

                ' set and draw axes scaling
                ' -------------------------
                PlotRenderer3.ComputeAxisRange(BA.Axis(0))
                PlotRenderer3.ComputeAxisRange(BA.Axis(1))
                ' Meta now holds the Y range for the pixel mapping, as it already holds the X
                ' range.
                BA.Meta.Max(BA.Meta.YAxisIndex) = BA.Axis(0).Ref.Maximum
                BA.Meta.Min(BA.Meta.YAxisIndex) = BA.Axis(0).Ref.Minimum

                ' Axis labels are measured with the metafile's graphics before the legend and plot
                ' arrangement, so the layout steps below run with measured label sizes.
                ForestPlotRenderer.MeasureAxisLabels(BA.Axis(0), g1, 0.0#)
                ForestPlotRenderer.MeasureAxisLabels(BA.Axis(1), g1, 0.0#)
                ForestPlotRenderer.MeasureAxisLabels(BA.Axis(3), g1, 0.0#)
                ForestPlotRenderer.MeasureAxisLabels(BA.Axis(2), g1, 0.0#)

                ' Set and draw legend
                ' -------------------
                PlotFormFactory.BuildExtraLines(BA.NumExtraLines, BA.ExtraLines, BA.ExtraLineAddEnds, BA.GridLine1(0), BA.GridLine2(0), BA.GridLine1(1), BA.GridLine2(1))

                ' showLines becomes true when at least one drawn feature has its legend text
                ' shown. TextLabels 1 to 23 correspond, in order, to the features tested below,
                ' and text for an inactive feature does not count.
                showLines = False
                ' legend text is dropped if the line isn't drawn
                ' ----------------------------------------------
                If BA.RegLine.Active And BA.Legend.TextLabels(1).Show Then showLines = True
                If BA.ResidLine.Active And BA.Legend.TextLabels(2).Show Then showLines = True
                If BA.CLInd.Active And BA.Legend.TextLabels(3).Show Then showLines = True
                If BA.CLMean.Active And BA.Legend.TextLabels(4).Show Then showLines = True
                If BA.Poly.Active And BA.Legend.TextLabels(5).Show Then showLines = True
                If BA.Loess.Active And BA.Legend.TextLabels(6).Show Then showLines = True
                If BA.MedSmooth.Active And BA.Legend.TextLabels(7).Show Then showLines = True
                If BA.Spline.Active And BA.Legend.TextLabels(8).Show Then showLines = True
                If BA.ConnLine.Active And BA.Legend.TextLabels(9).Show Then showLines = True
                If BA.MeanLineVert.Active And BA.Legend.TextLabels(10).Show Then showLines = True
                If BA.MeanLineHort.Active And BA.Legend.TextLabels(11).Show Then showLines = True
                If BA.LinRegXY.Active And BA.Legend.TextLabels(12).Show Then showLines = True
                If BA.OrthReg.Active And BA.Legend.TextLabels(13).Show Then showLines = True
                If BA.ConBand.Active And BA.Legend.TextLabels(14).Show Then showLines = True
                If BA.ProbEllipse.Active And BA.Legend.TextLabels(15).Show Then showLines = True
                If BA.RobRegM.Active And BA.Legend.TextLabels(16).Show Then showLines = True
                If BA.RobRegQ.Active And BA.Legend.TextLabels(17).Show Then showLines = True
                If BA.DiffLine.Active And BA.Legend.TextLabels(18).Show Then showLines = True
                If BA.LowerLine.Active And BA.Legend.TextLabels(19).Show Then showLines = True
                If BA.UpperLine.Active And BA.Legend.TextLabels(20).Show Then showLines = True
                If BA.DiffCILine.Active And BA.Legend.TextLabels(21).Show Then showLines = True
                If BA.LowerCILine.Active And BA.Legend.TextLabels(22).Show Then showLines = True
                If BA.UpperCILine.Active And BA.Legend.TextLabels(23).Show Then showLines = True
                ' When the graphics init type is not 1, legend texts 19 and 20, for the lower and
                ' upper lines, have a string-table token replaced by MinLabel.
                If BAIn.SpInParms.GraphicsInitType <> 1 Then
                    ListSamples.ReplaceIfContains(BA.Legend.TextLabels(19).TxT.Text, StringTable.ReadString(942385), BAIn.SpInParms.Labels.MinLabel)
                    ListSamples.ReplaceIfContains(BA.Legend.TextLabels(20).TxT.Text, StringTable.ReadString(942385), BAIn.SpInParms.Labels.MinLabel)
                End If

                ' set combine groups
                If BA.CombineGroups Then
                    ' With groups combined, legend texts 1 to 17 except 2 have ShowByGroups
                    ' cleared when any line text is visible. Every curve line also takes its
                    ' format from SingleBase instead of per group.
                    If showLines Then
                        For k = 1 To 17
                            If k <> 2 Then BA.Legend.TextLabels(k).ShowByGroups = 0
                        Next k
                    End If
                    BA.RegLine.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.CLInd.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.CLMean.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.Poly.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.Loess.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.MedSmooth.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.Spline.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.ConnLine.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.MeanLineVert.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.MeanLineHort.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.LinRegXY.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.OrthReg.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.ConBand.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.ProbEllipse.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.RobRegM.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                    BA.RobRegQ.Line.FormatSource = Enums._ObjectFormatSource.SingleBase
                End If

                ' set legend for extra lines and active lines
                ' -------------------------------------------
                ExtNum = 0
                ' CountVisibleLines counts the extra and active lines that appear in the legend
                ' into ExtNum, and any count above zero also makes the legend show lines.
                LegendLayout.CountVisibleLines(ExtNum, BA.NumLines, BA.Legend, BA.ExtraLines, BA.Line)

                LegendLayout.ValidateSymbolRefs(ExtNum, BA.Legend, BA.ExtraSymbols)

                If ExtNum > 0 Then showLines = True

                ' Plot group symbol and lines in the legend
                If BAIn.SpInParms.IndPlots = 0 Then
                    ' With IndPlots 0, every legend group up to NGroup is shown. Otherwise a group
                    ' is shown only if it has plotted points, with group 1's points checked for
                    ' every entry when groups are combined. The visibility update is then given 1
                    ' instead of NGroup.
                    For k = 1 To NGroup
                        BA.Legend.GroupLabels(k).ShowGroup = True
                    Next k
                    LegendLayout.UpdateGroupLegendVisibility(NGroup, showLines, BA.Legend)
                Else
                    For k = 1 To NGroup
                        BA.Legend.GroupLabels(k).ShowGroup = Fits.Runs(0).Entries(If(BA.CombineGroups, 1, k)).LineCount > 0
                    Next k
                    LegendLayout.UpdateGroupLegendVisibility(1, showLines, BA.Legend)
                End If

                ' The legend is measured in two passes of DrawLegendEntries, with the entry array
                ' resized between them. FitLegendLayout then fits the legend to the plot's data
                ' width and height.
                LegendLayout.LayoutLegendTitles(1, BA.Legend, g1)
                LegendLayout.DrawLegendEntries(1, BA, g1)

                ' redim entry since it is resized in DrawLegendEntries
                ReDim BA.Legend.Entry(BA.Legend.NumEntries + 10)

                LegendLayout.DrawLegendEntries(2, BA, g1)
                LegendLayout.FitLegendLayout(BA.PD.DataWidth, BA.PD.DataHeight, BA.Legend)
                If Worker.CancellationPending Then Exit Sub

                ' Arrangement runs after the legend is sized and before Meta's edges, axis
                ' locations and extents are read for the background and the plot box.
                ArrangePlot(BA, g1)

                ' Set up plotting area and area being displayed
                ' ---------------------------------------------
                If BA.PD.ShowBackgroundFill Then
                    AxisHelper.FillRectangle(BA.PD.BackgroundTransparency, BA.PD.BackgroundFill, 0, BA.Meta.RightEdge, 0, BA.Meta.Bottom, g1)
                End If

                If BA.PD.ShowBackgroundFrame Then
                    AxisHelper.DrawBoxOutline(BA.PD.BackgroundFrame, 0, BA.Meta.RightEdge, 0, BA.Meta.Bottom, g1)
                End If

                ' The plot box is the axis locations pushed outward by their extents: left by
                ' iExtend(0), right by iExtend(1), top by iExtend(3) and bottom by iExtend(2).
                BoxLeft = BA.Meta.AxisLoc(0) - BA.Meta.iExtend(0)
                BoxRight = BA.Meta.AxisLoc(1) + BA.Meta.iExtend(1)
                BoxTop = BA.Meta.AxisLoc(2) - BA.Meta.iExtend(3)
                BoxBottom = BA.Meta.AxisLoc(3) + BA.Meta.iExtend(2)

                If BA.PD.ShowInteriorFill Then
                    AxisHelper.FillRectangle(BA.PD.InteriorTransparency, BA.PD.InteriorFill, BoxLeft, BoxRight, BoxTop, BoxBottom, g1)
                End If

                ' Each direction's pixel mapping is a line through the axis minimum and maximum. Y
                ' maps its minimum to AxisLoc(3) and its maximum to AxisLoc(2); X maps its minimum
                ' to AxisLoc(0) and its maximum to AxisLoc(1). Both axes of a direction get the
                ' same slope and intercept, which the data paint step uses to place symbols.
                ChartRenderer2.ComputeSlopeIntercept(BA.Meta.Min(BA.Meta.YAxisIndex), BA.Meta.Max(BA.Meta.YAxisIndex), BA.Meta.AxisLoc(3), BA.Meta.AxisLoc(2), BA.Meta.Intercept(BA.Meta.YAxisIndex), BA.Meta.Slope(BA.Meta.YAxisIndex))
                ChartRenderer2.ComputeSlopeIntercept(BA.Meta.Min(BA.Meta.XAxisIndex), BA.Meta.Max(BA.Meta.XAxisIndex), BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.Intercept(BA.Meta.XAxisIndex), BA.Meta.Slope(BA.Meta.XAxisIndex))
                BA.Axis(3).Intercept = BA.Meta.Intercept(BA.Meta.XAxisIndex)
                BA.Axis(3).Slope = BA.Meta.Slope(BA.Meta.XAxisIndex)
                BA.Axis(2).Intercept = BA.Meta.Intercept(BA.Meta.XAxisIndex)
                BA.Axis(2).Slope = BA.Meta.Slope(BA.Meta.XAxisIndex)

                BA.Axis(0).Intercept = BA.Meta.Intercept(BA.Meta.YAxisIndex)
                BA.Axis(0).Slope = BA.Meta.Slope(BA.Meta.YAxisIndex)
                BA.Axis(1).Intercept = BA.Meta.Intercept(BA.Meta.YAxisIndex)
                BA.Axis(1).Slope = BA.Meta.Slope(BA.Meta.YAxisIndex)
                If Worker.CancellationPending Then Exit Sub

                ' Set up axis labels
                AxisHelper.Plot1AxisLine(-1, BA.Axis(0), BA.Meta, g1)
                ' Each axis gets a Plot1AxisLine call with code −1 before any painting. The paint
                ' loop later calls the same routine with the code of the element being drawn.
                AxisHelper.Plot1AxisLine(-1, BA.Axis(1), BA.Meta, g1)
                AxisHelper.Plot1AxisLine(-1, BA.Axis(2), BA.Meta, g1)
                AxisHelper.Plot1AxisLine(-1, BA.Axis(3), BA.Meta, g1)

                ' Set up paint order codes
                PlotFormFactory.FillIndexTable(2, NumCodes, PaintCodes)

                ' Elements are drawn in the order listed in PaintListBoxOrder, so later entries
                ' paint over earlier ones. Each entry is translated to a code through PaintCodes
                ' and dispatched by the Select below. A code that matches no case draws nothing,
                ' and cancellation is checked before every element.
                For L1 = 0 To BA.NumPaintListBoxOrder
                    If Worker.CancellationPending Then Exit Sub
                    L0 = PaintCodes(BA.PaintListBoxOrder(L1))
                    Select Case L0
                        Case 48     ' Legend Frame
                            If BA.Legend.ShowLegend Then
                                LegendLayout.DrawBAPlotLegend(BA, g1)
                            End If
                        Case 47     ' draw borders
                            bBorder = False
                            ' Adding Boolean Active flags works because True converts to −1 and
                            ' False to 0, so the sum is nonzero exactly when at least one border
                            ' is active. For example, three active borders sum to −3, which counts
                            ' as True.
                            If BA.BorderDotVert.Active +
                               BA.BorderBoxVert.Active +
                               BA.BorderHistoVert.Active +
                               BA.BorderDTraceVert.Active Then bBorder = True
                            If BA.BorderDotHort.Active +
                               BA.BorderBoxHort.Active +
                               BA.BorderHistoHort.Active +
                               BA.BorderDTraceHort.Active Then bBorder = True
                            If bBorder Then
                                ' The border plots receive the trimmed PA, so they see only
                                ' accepted rows.
                                BorderRenderer.DrawBorderPlots(BA, PA, g1)
                            End If
                        Case 5      ' x axis reference labels
                            If BA.Axis(2).Ref.Active Then ChartRenderer2.DrawAxisLabels(BA.Axis(2), g1, False)

                            If BA.Axis(3).Ref.Active Then ChartRenderer2.DrawAxisLabels(BA.Axis(3), g1, False)

                        Case 4      ' x axis lines, if active
                            If BA.Axis(2).Line.Active = 1 Then
                                AxisHelper.Plot1AxisLine(4, BA.Axis(2), BA.Meta, g1)
                            End If

                            If BA.Axis(3).Line.Active = 1 Then
                                AxisHelper.Plot1AxisLine(4, BA.Axis(3), BA.Meta, g1)
                            End If

                        Case 6      ' paint x tick marks
                            bXTick = False
                            If BA.Axis(2).TickMajor.Active Then bXTick = True
                            If BA.Axis(2).TickMinor.Active Then bXTick = True
                            If bXTick Then AxisHelper.Plot1AxisLine(6, BA.Axis(2), BA.Meta, g1)

                            bXTick = False
                            If BA.Axis(3).TickMajor.Active Then bXTick = True
                            If BA.Axis(3).TickMinor.Active Then bXTick = True
                            If bXTick Then AxisHelper.Plot1AxisLine(6, BA.Axis(3), BA.Meta, g1)

                        Case 2      ' draw x grid
                            ' Axis(2) draws its grid when it has a major or minor grid active.
                            ' Axis(3) is tried only when Axis(2) has neither, so at most one
                            ' horizontal axis draws a grid. The Y grid case follows the same rule
                            ' for Axis(0) and Axis(1).
                            bXGrid = False
                            If BA.Axis(2).GridMajor.Active Then bXGrid = True
                            If BA.Axis(2).GridMinor.Active Then bXGrid = True
                            If bXGrid Then AxisHelper.Plot1AxisLine(2, BA.Axis(2), BA.Meta, g1)

                            If Not bXGrid Then
                                If BA.Axis(3).GridMajor.Active Then bXGrid = True
                                If BA.Axis(3).GridMinor.Active Then bXGrid = True
                                If bXGrid Then AxisHelper.Plot1AxisLine(2, BA.Axis(3), BA.Meta, g1)
                            End If

                            ' Extra lines are drawn here with code 3, and with code 5 in the Y
                            ' grid case.
                            AxisHelper.DrawExtraLines(3, BA.Meta, BA.NumExtraLines, BA.ExtraLines, BA.ExtraLineAddEnds, BA.Axis(0), BA.Axis(2), g1)

                        Case 10     ' 45 degree line fill
                            ' The two points are given equal X and Y values, so they lie on Y = X
                            ' between the computed ends. The fill style has FillType and
                            ' TransparencyType 0 and the stored transparency, and FillToAxis fills
                            ' from that segment in the stored direction.
                            If BA.Line45FillActive <> 0 Then
                                ReDim Line45X(2), Line45Y(2)
                                Line45X(1) = SpecialFunctions.CountCombinations(BA.Axis(2).Ref.Minimum, BA.Axis(0).Ref.Minimum)
                                Line45X(2) = SpecialFunctions.Add(BA.Axis(2).Ref.Maximum, BA.Axis(0).Ref.Maximum)
                                Line45Y(1) = Line45X(1)
                                Line45Y(2) = Line45X(2)
                                FS4.Fill = CType(BA.Line45Fill.Clone(), LegendStructures.FillStructure)
                                FS4.FillType = 0
                                FS4.Transparency = BA.Line45FillTransparency
                                FS4.TransparencyType = 0
                                AxisHelper.FillToAxis(BA.Line45FillDirection, 2, Line45X, Line45Y, FS4, BA.Meta, g1)
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 21     ' paint 45 degree line
                            If BA.Line45.Active Then PlotRenderer3.DrawRegressionLine(BA.Line45, BA.Axis, BA.Meta, g1)

                        Case 8      ' y axis reference labels
                            If BA.Axis(0).Ref.Active Then ChartRenderer2.DrawAxisLabels(BA.Axis(0), g1, False)

                            If BA.Axis(1).Ref.Active Then ChartRenderer2.DrawAxisLabels(BA.Axis(1), g1, False)

                        Case 7      ' left axis
                            If BA.Axis(0).Line.Active = 1 Then
                                AxisHelper.Plot1AxisLine(7, BA.Axis(0), BA.Meta, g1)
                            End If

                            If BA.Axis(1).Line.Active = 1 Then
                                AxisHelper.Plot1AxisLine(7, BA.Axis(1), BA.Meta, g1)
                            End If

                        Case 9      ' y tick marks
                            bYTick = False
                            If BA.Axis(0).TickMajor.Active Then bYTick = True
                            If BA.Axis(0).TickMinor.Active Then bYTick = True
                            If bYTick Then AxisHelper.Plot1AxisLine(9, BA.Axis(0), BA.Meta, g1)

                            bYTick = False
                            If BA.Axis(1).TickMajor.Active Then bYTick = True
                            If BA.Axis(1).TickMinor.Active Then bYTick = True
                            If bYTick Then AxisHelper.Plot1AxisLine(9, BA.Axis(1), BA.Meta, g1)

                        Case 3      ' y grid lines
                            bYGrid = False
                            If BA.Axis(0).GridMajor.Active Then bYGrid = True
                            If BA.Axis(0).GridMinor.Active Then bYGrid = True
                            If bYGrid Then AxisHelper.Plot1AxisLine(3, BA.Axis(0), BA.Meta, g1)

                            If Not bYGrid Then
                                If BA.Axis(1).GridMajor.Active Then bYGrid = True
                                If BA.Axis(1).GridMinor.Active Then bYGrid = True
                                If bYGrid Then AxisHelper.Plot1AxisLine(3, BA.Axis(1), BA.Meta, g1)
                            End If

                            AxisHelper.DrawExtraLines(5, BA.Meta, BA.NumExtraLines, BA.ExtraLines, BA.ExtraLineAddEnds, BA.Axis(0), BA.Axis(2), g1)

                        Case 44     ' active lines
                            If BA.NumLines > 0 Then
                                AxisHelper.DrawActiveLines(False, BA.NumLines, BA.Line, BA.Meta, BA.Axis(0), BA.Axis(2), g1)
                            End If
                        Case 45     ' reference symbols
                            If BA.ExtraSymbols.NumRefs > 0 Then
                                PlotRenderer3.DrawExtraBaSymbols(BA, g1)
                            End If

                        Case 37     ' add data
                            ' Add symbols to plot
                            ' -------------------
                            If BAIn.SpInParms.RadiusVar > 0 Then
                                ' Symbol size is a linear map from Z to a percentage: slope
                                ' (RadiusPctMax − RadiusPctMin) / (ZMax − ZMin) and intercept
                                ' RadiusPctMin − slope × ZMin. With percentages of 50 to 150 and Z
                                ' from 0 to 10, the slope is 10 and Z = 5 gives 100. When every Z
                                ' is equal, the slope is 0 and every size is 100.
                                If BA.PD.ZMax - BA.PD.ZMin = 0.0# Then
                                    SlHO = 0.0#
                                    IntHO = 100.0#
                                Else
                                    SlHO = (BA.Symbols.RadiusPctMax - BA.Symbols.RadiusPctMin) / (BA.PD.ZMax - BA.PD.ZMin)
                                    IntHO = BA.Symbols.RadiusPctMin - SlHO * BA.PD.ZMin
                                End If
                            End If

                            ' Symbols and data labels are drawn from each calculation group's slot
                            ' 0 points, skipping points outside the axis limits. The X test uses
                            ' Axis(3)'s limits, while placement uses Axis(2)'s slope and
                            ' intercept.
                            If BA.Symbols.ShowSymbols = 1 Or BA.DataLabel.Active = 1 Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    With Fits.Runs(0).Entries(k)
                                        For r1 = 1 To .LineCount
                                            InRange = True
                                            If Not GeometryMath.WithinLimits(.LineBaselines(r1), BA.Axis(3).Ref.Minimum, BA.Axis(3).Ref.Maximum) Then
                                                InRange = False
                                            End If

                                            If Not GeometryMath.WithinLimits(.GlyphAdvances(r1), BA.Axis(0).Ref.Minimum, BA.Axis(0).Ref.Maximum) Then
                                                InRange = False
                                            End If

                                            If InRange Then
                                                Xp = ChartRenderer2.LinearValue(.LineBaselines(r1), .LineBaselines(r1), BA.Axis(2).Intercept, BA.Axis(2).Slope)
                                                Yp = ChartRenderer2.LinearValue(.GlyphAdvances(r1), .GlyphAdvances(r1), BA.Axis(0).Intercept, BA.Axis(0).Slope)

                                                ' A point without a Z value, and every point when no
                                                ' size variable is set, is drawn at size 100.
                                                If BAIn.SpInParms.RadiusVar > 0 Then
                                                    If .SpanWidths(r1) <> -1.7E+308 Then
                                                        SymSize = CInt(.SpanWidths(r1) * SlHO + IntHO)
                                                    Else
                                                        SymSize = 100
                                                    End If
                                                Else
                                                    SymSize = 100
                                                End If

                                                If BA.Symbols.ShowSymbols = 1 Then
                                                    ' FormatSymbol chooses the style from the point's
                                                    ' actual group, so combined groups keep their own
                                                    ' symbols.
                                                    AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(.SpanStarts(r1), BA.Symbols), Xp, Yp, SymSize, g1)
                                                End If

                                                If BA.DataLabel.Active = 1 Then
                                                    BA.DataLabel.Text = .LineTexts(r1)
                                                    ' When a label takes the symbol's color or size, the
                                                    ' label settings are changed only for this call and
                                                    ' then restored, so one point's override does not
                                                    ' carry over to the next point.
                                                    If BA.DataLabelOverrideColor Then
                                                        If BA.DataLabelOverrideSize Then
                                                            S2a = AxisHelper.FormatSymbol(.SpanStarts(r1), BA.Symbols)
                                                            SaveColor = BA.DataLabel.Color
                                                            SaveSize = BA.DataLabel.Font.Size
                                                            BA.DataLabel.Color = PlotRenderer3.GetFillColor(S2a.Fill).ToArgb
                                                            ' The scaled font size is symbol percent × size
                                                            ' percent × font size. A symbol at 80%, drawn at
                                                            ' size 150, with a 10-point font gives 0.8 × 1.5 ×
                                                            ' 10 = 12, and results below 1 are raised to 1.
                                                            BA.DataLabel.Font.Size =
                                                              CInt(S2a.PcntSize / 100.0F *
                                                                (SymSize / 100.0#) *
                                                                BA.DataLabel.Font.Size)
                                                            If BA.DataLabel.Font.Size < 1 Then
                                                                BA.DataLabel.Font.Size = 1
                                                            End If
                                                            AxisHelper.DrawDataLabel(Xp, Yp, BA.DataLabel, BA.DataLabelPosition, g1)
                                                            BA.DataLabel.Color = SaveColor
                                                            BA.DataLabel.Font.Size = SaveSize

                                                        Else ' use symbol color for symbol label
                                                            S2a = AxisHelper.FormatSymbol(.SpanStarts(r1), BA.Symbols)
                                                            SaveColor = BA.DataLabel.Color
                                                            BA.DataLabel.Color = PlotRenderer3.GetFillColor(S2a.Fill).ToArgb
                                                            AxisHelper.DrawDataLabel(Xp, Yp, BA.DataLabel, BA.DataLabelPosition, g1)
                                                            BA.DataLabel.Color = SaveColor
                                                        End If
                                                    ElseIf BA.DataLabelOverrideSize Then
                                                        S2a = AxisHelper.FormatSymbol(.SpanStarts(r1), BA.Symbols)
                                                        SaveSize = BA.DataLabel.Font.Size
                                                        BA.DataLabel.Font.Size =
                                                          CInt(S2a.PcntSize / 100.0F *
                                                            (SymSize / 100.0#) *
                                                            BA.DataLabel.Font.Size)
                                                        If BA.DataLabel.Font.Size < 1 Then
                                                            BA.DataLabel.Font.Size = 1
                                                        End If
                                                        AxisHelper.DrawDataLabel(Xp, Yp, BA.DataLabel, BA.DataLabelPosition, g1)
                                                        BA.DataLabel.Font.Size = SaveSize

                                                    Else
                                                        ' Text is placed around the symbol
                                                        AxisHelper.DrawDataLabel(Xp, Yp, BA.DataLabel, BA.DataLabelPosition, g1)
                                                    End If
                                                End If      ' data labels
                                            End If
                                        Next r1
                                    End With
                                Next k
                            End If
                        Case 24     ' data bar labels
                            bBar = False
                            If BA.DataBar(0).Active Then bBar = True
                            If BA.DataBar(1).Active Then bBar = True
                            If BA.DataBar(2).Active Then bBar = True
                            If BA.DataBar(3).Active Then bBar = True
                            If bBar Then
                                ' DrawPlotElements receives the paint code, so the same call
                                ' serves the bar, line, tick and sun cases.
                                PlotRenderer3.DrawPlotElements(L0, PA, BA, g1, Worker)
                            End If
                        Case 25     ' data color lines
                            bLine = False
                            If BA.DataLine(0).Active Then bLine = True
                            If BA.DataLine(1).Active Then bLine = True
                            If BA.DataLine(2).Active Then bLine = True
                            If BA.DataLine(3).Active Then bLine = True
                            If bLine Then
                                PlotRenderer3.DrawPlotElements(L0, PA, BA, g1, Worker)
                            End If
                        Case 26     ' data color ticks
                            bTick = False
                            If BA.DataTick(0).Active Then bTick = True
                            If BA.DataTick(1).Active Then bTick = True
                            If BA.DataTick(2).Active Then bTick = True
                            If BA.DataTick(3).Active Then bTick = True
                            If bTick Then
                                PlotRenderer3.DrawPlotElements(L0, PA, BA, g1, Worker)
                            End If
                        Case 27     ' residuals
                            ' Each residual is drawn at the point's X, from the observed Y to the
                            ' fitted Y stored in the residual slot. The loop bound is that slot's
                            ' count, so groups without a fit draw none.
                            If BA.ResidLine.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    With Fits.Runs(0).Entries(k)
                                        For r1 = 1 To Fits.Runs(BA.ResidLine.ID).Entries(k).LineCount
                                            LineInfo = AxisHelper.ResolveLineFormat(.SpanStarts(r1), BA.ResidLine.Line, BA.Symbols)
                                            AxisHelper.DrawQuadraticCurve(.LineBaselines(r1), .LineBaselines(r1), .GlyphAdvances(r1),
                                              Fits.Runs(BA.ResidLine.ID).Entries(k).GlyphAdvances(r1), LineInfo, BA.Meta, g1)
                                        Next r1
                                    End With
                                Next k
                            End If

                        Case 49     ' Mean difference
                            If BA.DiffLine.Active Then
                                ' These loops run once, with j = 1. The line is placed at the
                                ' stored agreement value, using Axis(2) and Meta for its position.
                                For j = 1 To 1
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.DiffMean, BA.DiffLine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                Next j
                            End If

                        Case 50     ' lower limit difference
                            If BA.LowerLine.Active Then
                                For j = 1 To 1
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.LowLimit, BA.LowerLine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                Next j
                            End If

                        Case 51     ' upper limit difference
                            If BA.UpperLine.Active Then
                                For j = 1 To 1
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.UpLimit, BA.UpperLine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                Next j
                            End If

                        Case 52     ' mean diff confidence intervals
                            ' Both bounds of the mean difference are drawn with the same line
                            ' settings. The lower-limit and upper-limit cases do the same with
                            ' their own bounds.
                            If BA.DiffCILine.Active Then
                                For j = 1 To 1
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.DiffMeanLCL, BA.DiffCILine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.DiffMeanUCL, BA.DiffCILine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                Next j
                            End If

                        Case 53     ' lower limit CI
                            If BA.LowerCILine.Active Then
                                For j = 1 To 1
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.LowLimitLCL, BA.LowerCILine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.LowLimitUCL, BA.LowerCILine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                Next j
                            End If

                        Case 54     ' upper limit CI
                            If BA.UpperCILine.Active Then
                                For j = 1 To 1
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.UpLimitLCL, BA.UpperCILine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                    AxisHelper.DrawHorizontalLineAt(0, j, BAIn.SpInParms.Agreement.UpLimitUCL, BA.UpperCILine, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                Next j
                            End If

                        Case 28     ' Reg line
                            ' The drawing code passed is the same number as this paint code, and
                            ' each calculation group gets a line from its own statistics record.
                            ' The robust, X–Y and orthogonal cases below call it the same way.
                            If BA.RegLine.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    AxisHelper.DrawBlandAltmanLines(28, k,
                                        GR(k), BA, g1)
                                Next k
                            End If

                        Case 55     ' Limits of agreement fill
                            If BA.LimitsFill.Active Then
                                ' The band is a rectangle across Axis(3)'s nice data range, with
                                ' corners ordered left-low, right-low, right-high, left-high; with
                                ' the default limits it spans Y from −39 to 41. Its fill format is
                                ' chosen with the mean difference line's settings.
                                ReDim Px(4), Py(4)

                                Px(1) = BA.Axis(3).Ref.DataMinNice
                                Px(2) = BA.Axis(3).Ref.DataMaxNice
                                Px(3) = BA.Axis(3).Ref.DataMaxNice
                                Px(4) = BA.Axis(3).Ref.DataMinNice
                                Py(1) = BAIn.SpInParms.Agreement.LowLimit
                                Py(2) = BAIn.SpInParms.Agreement.LowLimit
                                Py(3) = BAIn.SpInParms.Agreement.UpLimit
                                Py(4) = BAIn.SpInParms.Agreement.UpLimit
                                AxisHelper.DrawPolygonSet(4, Px, Py, AxisHelper.SelectFillFormat(1, BA.LimitsFill, BA.DiffLine.Line, BA.Symbols), BA.Meta, g1)
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 56     ' Mean diff CI fill
                            If BA.DiffCIFill.Active Then
                                ' This is the same rectangle as the limits band, drawn between the
                                ' mean-difference bounds (−4 to 6 with the defaults) and formatted
                                ' from the mean-difference bound line.
                                ReDim Px(4), Py(4)

                                Px(1) = BA.Axis(3).Ref.DataMinNice
                                Px(2) = BA.Axis(3).Ref.DataMaxNice
                                Px(3) = BA.Axis(3).Ref.DataMaxNice
                                Px(4) = BA.Axis(3).Ref.DataMinNice
                                Py(1) = BAIn.SpInParms.Agreement.DiffMeanLCL
                                Py(2) = BAIn.SpInParms.Agreement.DiffMeanLCL
                                Py(3) = BAIn.SpInParms.Agreement.DiffMeanUCL
                                Py(4) = BAIn.SpInParms.Agreement.DiffMeanUCL
                                AxisHelper.DrawPolygonSet(4, Px, Py, AxisHelper.SelectFillFormat(1, BA.DiffCIFill, BA.DiffCILine.Line, BA.Symbols), BA.Meta, g1)
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 57     ' lower agreement CI fill
                            If BA.LowerCIFill.Active Then
                                ' This is the same rectangle, drawn between the lower limit's
                                ' bounds (−44 to −34 with the defaults).
                                ReDim Px(4), Py(4)

                                Px(1) = BA.Axis(3).Ref.DataMinNice
                                Px(2) = BA.Axis(3).Ref.DataMaxNice
                                Px(3) = BA.Axis(3).Ref.DataMaxNice
                                Px(4) = BA.Axis(3).Ref.DataMinNice
                                Py(1) = BAIn.SpInParms.Agreement.LowLimitLCL
                                Py(2) = BAIn.SpInParms.Agreement.LowLimitLCL
                                Py(3) = BAIn.SpInParms.Agreement.LowLimitUCL
                                Py(4) = BAIn.SpInParms.Agreement.LowLimitUCL
                                AxisHelper.DrawPolygonSet(4, Px, Py, AxisHelper.SelectFillFormat(1, BA.LowerCIFill, BA.LowerCILine.Line, BA.Symbols), BA.Meta, g1)
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 58     ' upper agreement CI fill
                            If BA.UpperCIFill.Active Then
                                ' This is the same rectangle, drawn between the upper limit's
                                ' bounds (36 to 46 with the defaults).
                                ReDim Px(4), Py(4)

                                Px(1) = BA.Axis(3).Ref.DataMinNice
                                Px(2) = BA.Axis(3).Ref.DataMaxNice
                                Px(3) = BA.Axis(3).Ref.DataMaxNice
                                Px(4) = BA.Axis(3).Ref.DataMinNice
                                Py(1) = BAIn.SpInParms.Agreement.UpLimitLCL
                                Py(2) = BAIn.SpInParms.Agreement.UpLimitLCL
                                Py(3) = BAIn.SpInParms.Agreement.UpLimitUCL
                                Py(4) = BAIn.SpInParms.Agreement.UpLimitUCL

                                AxisHelper.DrawPolygonSet(4, Px, Py, AxisHelper.SelectFillFormat(1, BA.UpperCIFill, BA.UpperCILine.Line, BA.Symbols), BA.Meta, g1)
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 12     ' Reg fill
                            If BA.RegFill.Active Then
                                ' For each group with at least two points, the regression fill
                                ' uses a two-point line at the horizontal axis ends, with Y =
                                ' intercept + slope × X. With intercept 1, slope 0.5 and an axis
                                ' of 0..10, the ends are (0, 1) and (10, 6).
                                ReDim Px(2), Py(2)

                                Px(1) = BA.Axis(2).Ref.Minimum
                                Px(2) = BA.Axis(2).Ref.Maximum
                                For k = 1 To BA.PD.NumGroupsCalc
                                    If GR(k).ColumnCount >= 2 Then
                                        Py(1) = GR(k).PageWidth + GR(k).PageHeight * Px(1)
                                        Py(2) = GR(k).PageWidth + GR(k).PageHeight * Px(2)
                                        AxisHelper.FillToAxis(BA.RegFill.FillDirection, 2, Px, Py, AxisHelper.SelectFillFormat(k, BA.RegFill, BA.RegLine.Line, BA.Symbols), BA.Meta, g1)
                                    End If
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 29     ' Robust regression M estimate
                            If BA.RobRegM.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    AxisHelper.DrawBlandAltmanLines(29, k,
                                        GR(k), BA, g1)
                                Next k
                            End If

                        Case 30     ' Robust regression Q estimate
                            If BA.RobRegQ.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    AxisHelper.DrawBlandAltmanLines(30, k,
                                        GR(k), BA, g1)
                                Next k
                            End If

                        Case 31     ' Regression line between x and y
                            If BA.LinRegXY.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    AxisHelper.DrawBlandAltmanLines(31, k,
                                        GR(k), BA, g1)
                                Next k
                            End If

                        Case 32     ' Orthogonal regression between x and y
                            If BA.OrthReg.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    AxisHelper.DrawBlandAltmanLines(32, k,
                                        GR(k), BA, g1)
                                Next k
                            End If

                        Case 35     ' individual confidence limits
                            If BA.CLInd.Active Then
                                ' The two bounds are drawn as separate lines from GlyphAdvances
                                ' and GlyphOffsets, and groups with fewer than two points are
                                ' skipped.
                                For k = 1 To Fits.Runs(BA.CLInd.ID).Level
                                    If GR(k).ColumnCount >= 2 Then
                                        With Fits.Runs(BA.CLInd.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances,
                                              AxisHelper.ResolveLineFormat(k, BA.CLInd.Line, BA.Symbols), BA.Meta, g1)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets,
                                              AxisHelper.ResolveLineFormat(k, BA.CLInd.Line, BA.Symbols), BA.Meta, g1)
                                        End With
                                    End If
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 15     ' individual confidence limits fill
                            ' The fill is drawn between the two bound curves over their shared X
                            ' grid.
                            If BA.CLIndFill.Active Then
                                For k = 1 To Fits.Runs(BA.CLIndFill.ID).Level
                                    If GR(k).ColumnCount >= 2 Then
                                        With Fits.Runs(BA.CLIndFill.ID).Entries(k)
                                            AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets,
                                              AxisHelper.SelectFillFormat(k, BA.CLIndFill, BA.CLInd.Line, BA.Symbols), BA.Meta, g1)
                                        End With
                                    End If
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 33     ' mean confidence limits
                            If BA.CLMean.Active Then
                                For k = 1 To Fits.Runs(BA.CLMean.ID).Level
                                    If GR(k).ColumnCount >= 2 Then
                                        With Fits.Runs(BA.CLMean.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances,
                                              AxisHelper.ResolveLineFormat(k, BA.CLMean.Line, BA.Symbols), BA.Meta, g1)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets,
                                              AxisHelper.ResolveLineFormat(k, BA.CLMean.Line, BA.Symbols), BA.Meta, g1)
                                        End With
                                    End If
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 13     ' mean confidence limits fill
                            If BA.CLMeanFill.Active Then
                                For k = 1 To Fits.Runs(BA.CLMeanFill.ID).Level
                                    If GR(k).ColumnCount >= 2 Then
                                        With Fits.Runs(BA.CLMeanFill.ID).Entries(k)
                                            AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets,
                                              AxisHelper.SelectFillFormat(k, BA.CLMeanFill, BA.CLMean.Line, BA.Symbols), BA.Meta, g1)
                                        End With
                                    End If
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 34     ' confidence band
                            If BA.ConBand.Active Then
                                For k = 1 To Fits.Runs(BA.ConBand.ID).Level
                                    If GR(k).ColumnCount >= 2 Then
                                        With Fits.Runs(BA.ConBand.ID).Entries(k)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances,
                                              AxisHelper.ResolveLineFormat(k, BA.ConBand.Line, BA.Symbols), BA.Meta, g1)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets,
                                              AxisHelper.ResolveLineFormat(k, BA.ConBand.Line, BA.Symbols), BA.Meta, g1)
                                        End With
                                    End If
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 14     ' confidence band fill
                            If BA.ConBandFill.Active Then
                                For k = 1 To Fits.Runs(BA.ConBandFill.ID).Level
                                    With Fits.Runs(BA.ConBandFill.ID).Entries(k)
                                        AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets,
                                          AxisHelper.SelectFillFormat(k, BA.ConBandFill, BA.ConBand.Line, BA.Symbols), BA.Meta, g1)
                                    End With
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 36     ' probability ellipse
                            If BA.ProbEllipse.Active Then
                                ' The outline requires at least two points and IsDirty, the same
                                ' flag that let the ellipse widen the axis ranges.
                                With Fits.Runs(BA.ProbEllipse.ID)
                                    For k = 1 To .Level
                                        If GR(k).ColumnCount >= 2 And GR(k).IsDirty Then
                                            AxisHelper.DrawSpline(1, .Entries(k).LineCount, .Entries(k).LineBaselines,
                                              .Entries(k).GlyphAdvances,
                                              AxisHelper.ResolveLineFormat(k, BA.ProbEllipse.Line, BA.Symbols), BA.Meta, g1)
                                        End If
                                    Next k
                                End With
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 16     ' probability ellipse fill
                            If BA.ProbEllipseFill.Active Then
                                ' The ellipse fill reads the outline's slot and draws its points
                                ' as one polygon per group with at least two points.
                                With Fits.Runs(BA.ProbEllipse.ID)
                                    For k = 1 To .Level
                                        If GR(k).ColumnCount >= 2 Then
                                            AxisHelper.DrawPolygonSet(.Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances,
                                                AxisHelper.SelectFillFormat(k, BA.ProbEllipseFill, BA.ProbEllipse.Line, BA.Symbols), BA.Meta, g1)
                                        End If
                                    Next k
                                End With
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 38     ' mean vert
                            If BA.MeanLineVert.Active Then
                                ' Vertical mean lines use direction 0 with Axis(2), and horizontal
                                ' ones use direction 1 with Axis(0), for every group with at least
                                ' one point.
                                For k = 1 To BA.PD.NumGroupsCalc
                                    If GR(k).ColumnCount > 0 Then
                                        AxisHelper.DrawAxisSegmentLine(0, k,
                                            GR(k), BA.MeanLineVert, BA.Meta, BA.Axis(2), BA.Symbols, g1)
                                    End If
                                Next k
                            End If

                        Case 39     ' mean hort
                            If BA.MeanLineHort.Active Then
                                For k = 1 To BA.PD.NumGroupsCalc
                                    If GR(k).ColumnCount > 0 Then
                                        AxisHelper.DrawAxisSegmentLine(1, k,
                                            GR(k), BA.MeanLineHort, BA.Meta, BA.Axis(0), BA.Symbols, g1)
                                    End If
                                Next k
                            End If

                        Case 40     ' poly fit
                            If BA.Poly.Active Then
                                ' Smoother curves are drawn for every group slot; a group whose
                                ' fit failed has a zero count there.
                                For k = 1 To Fits.Runs(BA.Poly.ID).Level
                                    With Fits.Runs(BA.Poly.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, BA.Poly.Line, BA.Symbols), BA.Meta, g1)
                                    End With
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 17     ' poly fit fill
                            If BA.PolyFill.Active Then
                                ' Smoother fills reuse the line's slot and fill from the curve
                                ' toward the axis in the fill's direction.
                                With Fits.Runs(BA.Poly.ID)
                                    For k = 1 To .Level
                                        AxisHelper.FillToAxis(BA.PolyFill.FillDirection, .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, BA.PolyFill, BA.Poly.Line, BA.Symbols), BA.Meta, g1)
                                    Next k
                                End With
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 41     ' loess fit
                            If BA.Loess.Active Then
                                For k = 1 To Fits.Runs(BA.Loess.ID).Level
                                    With Fits.Runs(BA.Loess.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, BA.Loess.Line, BA.Symbols), BA.Meta, g1)
                                    End With
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 18     ' loess fit fill
                            If BA.LoessFill.Active Then
                                With Fits.Runs(BA.Loess.ID)
                                    For k = 1 To .Level
                                        AxisHelper.FillToAxis(BA.LoessFill.FillDirection,
                                          .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances,
                                          AxisHelper.SelectFillFormat(k, BA.LoessFill, BA.Loess.Line, BA.Symbols), BA.Meta, g1)
                                    Next k
                                End With
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 42     ' med smooth fit
                            If BA.MedSmooth.Active Then
                                For k = 1 To Fits.Runs(BA.MedSmooth.ID).Level
                                    With Fits.Runs(BA.MedSmooth.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, BA.MedSmooth.Line, BA.Symbols), BA.Meta, g1)
                                    End With
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 19     ' med smooth fit fill
                            If BA.MedSmoothFill.Active Then
                                With Fits.Runs(BA.MedSmooth.ID)
                                    For k = 1 To .Level
                                        AxisHelper.FillToAxis(BA.MedSmoothFill.FillDirection, .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, BA.MedSmoothFill, BA.MedSmooth.Line, BA.Symbols), BA.Meta, g1)
                                    Next k
                                End With
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 43     ' spline fit
                            If BA.Spline.Active Then
                                For k = 1 To Fits.Runs(BA.Spline.ID).Level
                                    With Fits.Runs(BA.Spline.ID).Entries(k)
                                        AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(k, BA.Spline.Line, BA.Symbols), BA.Meta, g1)
                                    End With
                                Next k
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 20     ' spline fit fill
                            If BA.SplineFill.Active Then
                                With Fits.Runs(BA.Spline.ID)
                                    For k = 1 To .Level
                                        AxisHelper.FillToAxis(BA.SplineFill.FillDirection, .Entries(k).LineCount, .Entries(k).LineBaselines, .Entries(k).GlyphAdvances, AxisHelper.SelectFillFormat(k, BA.SplineFill, BA.Spline.Line, BA.Symbols), BA.Meta, g1)
                                    Next k
                                End With
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 23     ' connected lines; need to draw multiple lines
                            If BA.ConnLine.Active Then
                                ' With subjects, each group's connected points are split into one
                                ' polyline per subject, in the order chosen when the slot was
                                ' filled, and a subject with fewer than two points in the group is
                                ' skipped. For example, subjects 3, 5 and 3 in a group give one
                                ' two-point line for subject 3 and none for 5. The work grows with
                                ' groups × subjects × points.
                                If HasSubjects Then
                                    For iA = 1 To Fits.Runs(BA.ConnLine.ID).Level      ' number of runs
                                        For bF = 1 To SubjN           ' number of subjects
                                            LF0 = 0
                                            yE = Fits.Runs(BA.ConnLine.ID).Entries(iA).LineCount       ' number of rows in this run
                                            ' The buffers are sized to the group's full count
                                            ' because one subject may own every point.
                                            ReDim Px1(yE), Py1(yE)
                                            For yL = 1 To Fits.Runs(BA.ConnLine.ID).Entries(iA).LineCount
                                                If Fits.Runs(BA.ConnLine.ID).Entries(iA).LineEnds(yL) = SubjList(bF) Then       ' make a separate line for each subject
                                                    LF0 += 1
                                                    Px1(LF0) = Fits.Runs(BA.ConnLine.ID).Entries(iA).LineBaselines(yL)
                                                    Py1(LF0) = Fits.Runs(BA.ConnLine.ID).Entries(iA).GlyphAdvances(yL)
                                                End If
                                            Next yL
                                            If LF0 > 1 Then
                                                AxisHelper.DrawSpline(1, LF0, Px1, Py1, AxisHelper.ResolveLineFormat(iA, BA.ConnLine.Line, BA.Symbols), BA.Meta, g1)
                                            End If
                                        Next bF
                                    Next iA
                                Else
                                    ' Without subjects, each group's points form a single line.
                                    For [iS] = 1 To Fits.Runs(BA.ConnLine.ID).Level
                                        With Fits.Runs(BA.ConnLine.ID).Entries([iS])
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat([iS], BA.ConnLine.Line, BA.Symbols), BA.Meta, g1)
                                        End With
                                    Next [iS]
                                End If
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 11     ' connected line fills
                            If BA.ConnFill.Active Then
                                ' Fills follow the same per-subject split, filling each subject's
                                ' polyline toward the axis in the fill's direction.
                                If HasSubjects Then
                                    For iA = 1 To Fits.Runs(BA.ConnLine.ID).Level
                                        For bF = 1 To SubjN
                                            LF0 = 0
                                            yE = Fits.Runs(BA.ConnLine.ID).Entries(iA).LineCount
                                            ReDim LFillXY(yE), LFillXY2(yE)
                                            For yL = 1 To Fits.Runs(BA.ConnLine.ID).Entries(iA).LineCount
                                                If Fits.Runs(BA.ConnLine.ID).Entries(iA).LineEnds(yL) = SubjList(bF) Then
                                                    LF0 += 1
                                                    LFillXY(LF0) = Fits.Runs(BA.ConnLine.ID).Entries(iA).LineBaselines(yL)
                                                    LFillXY2(LF0) = Fits.Runs(BA.ConnLine.ID).Entries(iA).GlyphAdvances(yL)
                                                End If
                                            Next yL
                                            If LF0 > 1 Then
                                                AxisHelper.FillToAxis(BA.ConnFill.FillDirection, LF0, LFillXY, LFillXY2, AxisHelper.SelectFillFormat(iA, BA.ConnFill, BA.ConnLine.Line, BA.Symbols), BA.Meta, g1)
                                            End If
                                        Next bF
                                    Next iA
                                Else
                                    With Fits.Runs(BA.ConnLine.ID)
                                        For [iS] = 1 To .Level
                                            AxisHelper.FillToAxis(BA.ConnFill.FillDirection, .Entries([iS]).LineCount, .Entries([iS]).LineBaselines, .Entries([iS]).GlyphAdvances, AxisHelper.SelectFillFormat([iS], BA.ConnFill, BA.ConnLine.Line, BA.Symbols), BA.Meta, g1)
                                        Next [iS]
                                    End With
                                End If
                                If Worker.CancellationPending Then Exit Sub
                            End If

                        Case 22     ' sun line
                            If BA.Sun.Active Then
                                PlotRenderer3.DrawPlotElements(L0, PA, BA, g1, Worker)
                            End If

                        Case 0      ' titles above and below plot
                            ' Title entries 2 and 3 are placed with DrawTextLineOffset across
                            ' AxisLoc(0) to AxisLoc(1), and entries 0 and 1 with DrawTextLine
                            ' along AxisLoc(2) to AxisLoc(3).
                            PlotRenderer3.DrawTextLineOffset(BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.iPlot(0), BA.Meta.iPlot(1), BA.Meta.Title1(2), 2, BA.Labs.Title1(2), g1)
                            PlotRenderer3.DrawTextLineOffset(BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.iPlot(0), BA.Meta.iPlot(1), BA.Meta.Title2(2), 2, BA.Labs.Title2(2), g1)
                            PlotRenderer3.DrawTextLineOffset(BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.iPlot(0), BA.Meta.iPlot(1), BA.Meta.Title1(3), 3, BA.Labs.Title1(3), g1)
                            PlotRenderer3.DrawTextLineOffset(BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.iPlot(0), BA.Meta.iPlot(1), BA.Meta.Title2(3), 3, BA.Labs.Title2(3), g1)

                            PlotRenderer3.DrawTextLine(BA.Meta.Title1(0), BA.Meta.AxisLoc(2), BA.Meta.AxisLoc(3), 0, BA.Labs.Title1(0), g1)
                            PlotRenderer3.DrawTextLine(BA.Meta.Title2(0), BA.Meta.AxisLoc(2), BA.Meta.AxisLoc(3), 0, BA.Labs.Title2(0), g1)
                            PlotRenderer3.DrawTextLine(BA.Meta.Title1(1), BA.Meta.AxisLoc(2), BA.Meta.AxisLoc(3), 1, BA.Labs.Title1(1), g1)
                            PlotRenderer3.DrawTextLine(BA.Meta.Title2(1), BA.Meta.AxisLoc(2), BA.Meta.AxisLoc(3), 1, BA.Labs.Title2(1), g1)
                        Case 1      ' label x and y axis
                            ' Axis labels follow the same split: the labels of Axis(2) and Axis(3)
                            ' span AxisLoc(0) to AxisLoc(1), and those of Axis(0) and Axis(1) span
                            ' AxisLoc(2) to AxisLoc(3).
                            PlotRenderer3.DrawTextLineOffset(BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.AxisLabelLoc(2), 2, BA.Axis(2).Label, g1)
                            PlotRenderer3.DrawTextLineOffset(BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.AxisLoc(0), BA.Meta.AxisLoc(1), BA.Meta.AxisLabelLoc(3), 3, BA.Axis(3).Label, g1)

                            PlotRenderer3.DrawTextLine(BA.Meta.AxisLabelLoc(0), BA.Meta.AxisLoc(2), BA.Meta.AxisLoc(3), 0, BA.Axis(0).Label, g1)
                            PlotRenderer3.DrawTextLine(BA.Meta.AxisLabelLoc(1), BA.Meta.AxisLoc(2), BA.Meta.AxisLoc(3), 1, BA.Axis(1).Label, g1)

                        Case 46    ' section comments
                            For k = 1 To BA.Labs.NumComments
                                ' Each comment is positioned with Axis(0), Axis(3) and Meta.
                                AxisHelper.DrawComment(False, BA.Labs.Comments(k), BA.Axis(0), BA.Axis(3), BA.Meta, g1)
                            Next k

                    End Select      ' L0 selected
                Next L1   ' next paint code

            End Using
        End Using

    End Sub

End Module

End Namespace
