Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting

    Partial Module PlotFormFactory

        ''' <summary>
        ''' Reads the rows and options in SPIn, writes results and layout into PL and formatted
        ''' regression labels back into SPIn.ScatterParms.Labels, and draws into the metafile named
        ''' by SPIn.ScatterParms.MetaFileName. Worker is only polled through CancellationPending; a
        ''' pending cancel makes the Sub return with the metafile partly drawn or empty.
        ''' </summary>
        Public Sub DrawScatterPlot(ByRef SPIn As ScatterPlotInType, ByRef PL As ScatterPlotType, ByRef Worker As BackgroundWorker)
            ' With CombineGroups set, every statistic is computed for one pooled group
            ' (NumGroupsCalc = 1), while NumGroups still counts the input groups for legend
            ' labels; otherwise each input group is its own calculation group. NumGroupsCalc sizes
            ' Accum and every Curves entry list, and it bounds each per-group loop below.
            If PL.CombineGroups <> 0 Then
                SPIn.ScatterParms.NumGroupsCalc = 1
            Else
                SPIn.ScatterParms.NumGroupsCalc = SPIn.ScatterParms.NumGroups
            End If

            ' Stays False until an accepted row with a nonzero Subject is read; after that,
            ' subject ids are stored with each point and carried into the expanded and
            ' connecting-line data, and the connecting line is drawn once per subject instead of
            ' once per group.
            Dim HasSubjects As Boolean
            Dim DoRegression As Boolean
            ' DoRobust is True when either RobRegM or RobRegQ is active; it turns on the ranking
            ' arrays and the position walk that follows the main data loop.
            Dim DoRobust As Boolean
            ' True when any of Loess, Spline, MedSmooth or Poly is active, as line or fill; only
            ' then is the frequency-expanded copy of each group built for those smoothers to read.
            Dim DoExpand As Boolean
            Dim DoRanking As Boolean
            Dim ExtraCount As Integer
            Dim Freq As Double
            Dim FreqWeight As Double
            Dim Wt As Double
            Dim RobustFreq() As Double
            Dim RobustGroup() As Double
            Dim RobustW() As Double
            Dim RobustX() As Double
            Dim RobustRow() As Integer
            Dim GroupNum As Integer
            Dim NewGroup As Boolean
            Dim PaintIndex() As Integer
            Dim PaintIndexCount As Integer
            Dim NumGroupLabels As Integer
            Dim PlotArray() As PlotArrayType
            Dim NumPts As Integer
            Dim NumSubjects As Integer
            ' One accumulator per calculation group, used from index 1 to NumGroupsCalc; it
            ' gathers weighted sums during the data pass, and later carries the fitted line, the
            ' robust points and the numbers shown in the labels.
            Dim Accum() As GroupAccumulator
            ' Counter.Id2 ends up as the number of accepted points and bounds the robust walk;
            ' Counter.Items holds, per group, the target positions and the points captured at
            ' them.
            Dim Counter As GroupCounter
            Dim SubjectCounts() As Integer
            Dim Subjects() As Integer
            Dim TotalFreq As Double
            Dim TotalWeighted As Double
            Dim TheText As String
            Dim MaxX, MinX, MaxY, MinY As Double
            Dim XValid, YValid As Boolean
            Dim InnerX1, InnerX2, InnerY1, InnerY2 As Integer
            Dim GroupXMax() As Double
            Dim GroupXMin() As Double
            Dim MinPlotX, MaxPlotX, MinPlotY, MaxPlotY As Double
            Dim XScale, YScale As Integer
            Dim XScaledVal, YScaledVal As Double
            Dim RankIndex() As Integer
            Dim Xact, Yact, Zact As Double
            ' Curves.Runs(0) holds the accepted raw points of each calculation group; Runs(1) to
            ' Runs(FrameCount) each belong to one active fit, band or connecting line, whose ID
            ' field records that slot number.
            Dim Curves As CurveHolder
            ' Expanded.Runs(0) holds, per group, the raw points repeated by their frequency, so
            ' the smoothers see frequency-weighted data without taking a weight argument.
            Dim Expanded As CurveHolder
            Dim Found As Boolean
            Dim GroupIdx As Integer
            Dim NErr As Integer
            Dim Pos As Integer
            Dim SrcIdx As Integer
            Dim RowIdx As Integer
            Dim GrpNum As Integer
            Dim FreqCount As Integer
            Dim Indx() As Integer
            Dim Alpha As Double
            Dim ErrFlag As Integer
            Dim LoessInfo As ColorPalette.LoessType
            Dim StepSize As Double
            Dim PaintItem As Integer
            Dim DrawBorders As Boolean
            Dim ShowTicks As Boolean
            Dim ShowGrid As Boolean
            Dim ShowBars As Boolean
            Dim FillFormat As FillFormatStructure
            Dim StepX() As Double
            Dim StepY() As Double
            Dim PctInt As Double
            Dim PctStep As Double
            Dim XPix, YPix As Single
            Dim TheSize As Integer
            Dim ItsOK As Boolean
            Dim SavedColor As Integer
            Dim SavedSize As Integer
            Dim SymbolOutline As SymbolStructure
            Dim CrossBarHalf As Integer
            Dim LineData As LineStructure
            Dim XImgVal, YImgVal As Single
            Dim NumDum As Integer
            Dim DumSize As Integer
            Dim XDum() As Double
            Dim YDum() As Double
            Dim Grp, k, Rep, Subj, Step1 As Integer

            ' Each input row's GroupActual starts equal to its Group; when the row is accepted, a
            ' positive GroupActual is kept as the point's display group and any other value falls
            ' back to the plotted group.
            For k = 1 To SPIn.ScatterParms.NumRows
                SPIn.XYData(k).GroupActual = SPIn.XYData(k).Group
            Next k

            ' Axes are initialised for the chosen orientation and PL.PD's arrays are allocated
            ' before any data is read, because later steps write into both.
            PL.Meta.InitializeAxes(PL.PD.Orientation)
            PL.PD.AllocateArrays()

            ' Error-bar preprocessing runs only when at least one error-bar set is active, and
            ' before the data loop that copies each row's ErrY and ErrX.
            If PL.YErrBar.Active = 1 Or PL.XErrBar.Active = 1 Then
                ProcessScatterErrorBars(SPIn, PL)
            End If

            ' Converts the numeric sub-type once so that the later Select Case statements can
            ' compare it against _PlotSubType members.
            PL.PlotSubType = CType(SPIn.ScatterParms.PlotSubType, _PlotSubType)

            ' ShowAlpha 0 makes every band and ellipse use the single input alpha (Alpha_In), and
            ' makes the accumulators use the input NoInt; ShowAlpha 1 lets each element use its
            ' own Alpha and PL.NoInt. Any other value leaves both flags as they were on entry.
            Select Case SPIn.ScatterParms.ShowAlpha
                Case 0
                    PL.AlphaFlag = 1
                    PL.NoIntFlag = 1
                Case 1
                    PL.AlphaFlag = 0
                    PL.NoIntFlag = 0
            End Select

            ' Saved in both cases, although they are only read when the matching flag is 1.
            PL.Alpha_In = SPIn.ScatterParms.Alpha
            PL.NoInt_In = SPIn.ScatterParms.NoInt

            ' A nonzero result from PathHelper.IsEmptyName makes PathHelper.MakeTempFileName
            ' supply a name, so PL.MFName receives the generated name when none was given.
            If PathHelper.IsEmptyName(SPIn.ScatterParms.MetaFileName) <> 0 Then
                PathHelper.MakeTempFileName(SPIn.ScatterParms.MetaFileName)
            End If

            PL.MFName = SPIn.ScatterParms.MetaFileName
            HasSubjects = False

            ' Both Using blocks dispose the Graphics and then the Metafile on every exit,
            ' including each early Return on cancellation.
            Using Meta As Metafile = CreateMetafile(PL.MFName)

                ' If the metafile cannot be created, nothing is computed or drawn, and PL keeps
                ' only the settings made above.
                If IsNothing(Meta) Then Return

                Using Gr As Graphics = Graphics.FromImage(Meta)

                    ' Anti-aliasing set here applies to every shape drawn later through Gr.
                    Gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                    Gr.TextRenderingHint = CType(GlobalSettings.ResultPrecision, System.Drawing.Text.TextRenderingHint)

                    ' The axis indices follow one convention throughout: 2 and 3 carry X (the X
                    ' read scale comes from Axis(2), and the X extremes go to both), while 0 and 1
                    ' carry Y.
                    AxisHelper.ApplyAxisLabels(PL.Axis, SPIn.ScatterParms.Labels)

                    ' SyncOppositeAxes runs before LoadAxisParams, so any settings it aligns are
                    ' in place when the parameters are loaded.
                    SyncOppositeAxes(PL.Axis(2), PL.Axis(0))
                    SyncOppositeAxes(PL.Axis(3), PL.Axis(1))

                    ' LoadAxisParams takes the axis index as its first argument; all four axes are
                    ' loaded, the X pair first.
                    AxisScaling.LoadAxisParams(2, PL.Axis(2))
                    AxisScaling.LoadAxisParams(3, PL.Axis(3))
                    AxisScaling.LoadAxisParams(0, PL.Axis(0))
                    AxisScaling.LoadAxisParams(1, PL.Axis(1))

                    ' NumGroups (all input groups) and NumGroupsCalc (1 when combined) are both
                    ' kept on PL.PD; the first drives the legend labels and the second every
                    ' calculation loop.
                    PL.PD.NumGroups = SPIn.ScatterParms.NumGroups
                    PL.PD.NumGroupsCalc = SPIn.ScatterParms.NumGroupsCalc

                    ' Legend group labels are capped at GlobalSettings.DefaultStartIndex. For
                    ' example, with a cap of 10 and 14 groups, only 10 labels are filled, and the
                    ' tenth gets an extra string appended in the loop below.
                    NumGroupLabels = SpecialFunctions.MinInt(GlobalSettings.DefaultStartIndex, PL.PD.NumGroups)

                    ' Accum is sized for indices 0 to NumGroupsCalc, and the loops use 1 upward.
                    ReDim Accum(PL.PD.NumGroupsCalc)

                    DoRobust = False
                    If PL.RobRegM.Active <> 0 Then DoRobust = True
                    If PL.RobRegQ.Active <> 0 Then DoRobust = True

                    ' Counter.Id2 starts at zero and is overwritten with the running point count,
                    ' so after the data loop it equals NumPts.
                    Counter.Id2 = 0

                    ' Ranking is needed only for robust lines. The five arrays are sized to the
                    ' row count as an upper bound and filled at the same index as PlotArray, one
                    ' entry per accepted point.
                    DoRanking = DoRobust
                    If DoRanking Then
                        ReDim RobustX(SPIn.ScatterParms.NumRows)
                        ReDim RobustRow(SPIn.ScatterParms.NumRows)
                        ReDim RobustFreq(SPIn.ScatterParms.NumRows)
                        ReDim RobustW(SPIn.ScatterParms.NumRows)
                        ReDim RobustGroup(SPIn.ScatterParms.NumRows)
                    End If

                    ' Robust lines imply the regression statistics. Any least-squares line,
                    ' residual line, interval, band or probability ellipse also sets DoRegression,
                    ' which is stored in each accumulator's ShowGridLines and gates the band
                    ' calculations later.
                    DoRegression = DoRobust
                    ' Active and FillActive are combined with a bitwise Or, so either the line or
                    ' its fill switches the feature on; the same pattern recurs for every paired
                    ' element below.
                    If (PL.RegLine.Active Or PL.RegFill.Active) <> 0 Then DoRegression = True
                    If PL.LinRegXY.Active <> 0 Then DoRegression = True
                    If PL.OrthReg.Active <> 0 Then DoRegression = True
                    If PL.ResidLine.Active <> 0 Then DoRegression = True
                    If (PL.CLInd.Active Or PL.CLIndFill.Active) <> 0 Then DoRegression = True
                    If (PL.CLMean.Active Or PL.CLMeanFill.Active) <> 0 Then DoRegression = True
                    If (PL.ConBand.Active Or PL.ConBandFill.Active) <> 0 Then DoRegression = True
                    If (PL.ProbEllipse.Active Or PL.ProbEllipseFill.Active) <> 0 Then DoRegression = True

                    ' When no element needs regression and the graphics init type is not 1,
                    ' HasFlaggedText can still switch regression on because of text in the axes,
                    ' labels or legend.
                    If Not DoRegression And Not (SPIn.ScatterParms.GraphicsInitType = 1) Then
                        If HasFlaggedText(PL.Axis, PL.Labs, PL.Legend) Then DoRegression = True
                    End If

                    ' Group names go into the symbol texts for up to NumGroupLabels groups.
                    For Grp = 1 To NumGroupLabels
                        PL.Symbols.Group(Grp).Text = SPIn.ScatterParms.GroupName(Grp)
                        ' Only the label at the cap position is changed, and only when there are
                        ' more groups than the cap.
                        If PL.PD.NumGroups > GlobalSettings.DefaultStartIndex AndAlso Grp = GlobalSettings.DefaultStartIndex Then
                            PL.Symbols.Group(Grp).Text = PL.Symbols.Group(Grp).Text & StringTable.ReadString(393449)
                        End If
                    Next Grp

                    ' Every calculation group starts with zeroed sums. PageCount takes the element
                    ' NoInt or the input NoInt according to NoIntFlag, and the robust and
                    ' regression switches are copied into IsLandscape and ShowGridLines.
                    For Grp = 1 To PL.PD.NumGroupsCalc
                        With Accum(Grp)
                            If PL.NoIntFlag = 0 Then
                                .PageCount = PL.NoInt
                            Else
                                .PageCount = PL.NoInt_In
                            End If

                            .BaselineOffset = 0.0
                            .KerningAmount = 0.0
                            .ColumnCount = 0
                            .MinScale = 0.0
                            .MaxScale = 0.0
                            .WordSpacing = 0.0
                            .TextScale = 0.0
                            .HyphenWidth = 0.0
                            .LeadingValue = 0.0
                            .SpaceBefore = 0.0
                            .IsLandscape = DoRobust
                            .ShowGridLines = DoRegression
                        End With
                    Next Grp

                    ' Slots are numbered in a fixed order, and inactive features are skipped. For
                    ' example, with only CLMean and Loess active, CLMean.ID is 1, Loess.ID is 2,
                    ' and Runs is sized 0 to 2.
                    Curves.FrameCount = 0
                    ReDim Curves.RunIndices(20)

                    ' The line and fill variants of each interval share one slot, so the fill
                    ' reads the same computed curve as the line.
                    If (PL.CLInd.Active Or PL.CLIndFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.CLInd.ID = Curves.FrameCount
                        PL.CLIndFill.ID = Curves.FrameCount
                    End If

                    If (PL.CLMean.Active Or PL.CLMeanFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.CLMean.ID = Curves.FrameCount
                        PL.CLMeanFill.ID = Curves.FrameCount
                    End If

                    If (PL.ConBand.Active Or PL.ConBandFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.ConBand.ID = Curves.FrameCount
                        PL.ConBandFill.ID = Curves.FrameCount
                    End If

                    If (PL.ProbEllipse.Active Or PL.ProbEllipseFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.ProbEllipse.ID = Curves.FrameCount
                        PL.ProbEllipseFill.ID = Curves.FrameCount
                    End If

                    ' For the smoothers only the line's ID is set. The fill paint items read
                    ' through that same ID, so a fill still finds its computed curve when only the
                    ' fill is active.
                    If (PL.Poly.Active Or PL.PolyFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.Poly.ID = Curves.FrameCount
                    End If

                    If (PL.Spline.Active Or PL.SplineFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.Spline.ID = Curves.FrameCount
                    End If

                    If (PL.MedSmooth.Active Or PL.MedSmoothFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.MedSmooth.ID = Curves.FrameCount
                    End If

                    If (PL.Loess.Active Or PL.LoessFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.Loess.ID = Curves.FrameCount
                    End If

                    If PL.ResidLine.Active <> 0 Then
                        Curves.FrameCount += 1
                        PL.ResidLine.ID = Curves.FrameCount
                    End If

                    ' ConnFill likewise draws from the slot numbered by ConnLine.ID.
                    If (PL.ConnLine.Active Or PL.ConnFill.Active) <> 0 Then
                        Curves.FrameCount += 1
                        PL.ConnLine.ID = Curves.FrameCount
                    End If

                    ' Runs is resized only after every ID has been assigned, so its upper bound
                    ' equals the highest ID handed out.
                    ReDim Curves.Runs(Curves.FrameCount)

                    DoExpand = False
                    If (PL.Loess.Active Or PL.LoessFill.Active) <> 0 Then DoExpand = True
                    If (PL.Spline.Active Or PL.SplineFill.Active) <> 0 Then DoExpand = True
                    If (PL.MedSmooth.Active Or PL.MedSmoothFill.Active) <> 0 Then DoExpand = True
                    If (PL.Poly.Active Or PL.PolyFill.Active) <> 0 Then DoExpand = True

                    ' Expanded has a single run with one entry per calculation group; the entries'
                    ' arrays are sized once the group totals are known after the data loop.
                    ReDim Expanded.Runs(0)
                    ReDim Expanded.Runs(0).Entries(PL.PD.NumGroupsCalc)

                    ' GroupXMax and GroupXMin start at opposite extremes so that the first point
                    ' of a group sets both; a group with no points keeps them inverted, and those
                    ' are the limits Loess receives for it.
                    ReDim GroupXMax(PL.PD.NumGroupsCalc)
                    ReDim GroupXMin(PL.PD.NumGroupsCalc)

                    ' Every slot gets Level = NumGroupsCalc and its entry list, but only slot 0
                    ' gets per-point arrays here; every other slot sizes its arrays when its curve
                    ' is computed.
                    For Step1 = 0 To Curves.FrameCount
                        Curves.Runs(Step1).Level = PL.PD.NumGroupsCalc
                        ReDim Curves.Runs(Step1).Entries(PL.PD.NumGroupsCalc)

                        If Step1 = 0 Then
                            For Grp = 1 To PL.PD.NumGroupsCalc
                                GroupXMax(Grp) = -1.0E+308
                                GroupXMin(Grp) = 1.0E+308

                                With Curves.Runs(0).Entries(Grp)
                                    .LineCount = 0
                                    ' Slot-0 arrays are sized for every input row, so appending
                                    ' needs no bounds check; most of them are cut to the group's
                                    ' point count after the loop.
                                    ReDim .SpanStarts(SPIn.ScatterParms.NumRows)
                                    ReDim .LineStarts(SPIn.ScatterParms.NumRows)
                                    ReDim .LineEnds(SPIn.ScatterParms.NumRows)
                                    ReDim .LineBaselines(SPIn.ScatterParms.NumRows)
                                    ReDim .GlyphAdvances(SPIn.ScatterParms.NumRows)

                                    If HasSubjects Then ReDim .LineEnds(SPIn.ScatterParms.NumRows)

                                    ' SpanWidths, which holds each point's Z, exists only when a
                                    ' radius variable is set, and later code reads it only under
                                    ' the same test.
                                    If SPIn.ScatterParms.RadiusVar > 0 Then ReDim .SpanWidths(SPIn.ScatterParms.NumRows)

                                    ReDim .LineTexts(SPIn.ScatterParms.NumRows)
                                    ReDim .LineHeights(SPIn.ScatterParms.NumRows)
                                    ReDim .LineWidths(SPIn.ScatterParms.NumRows)

                                    .GlyphCount = 0
                                    .SpanCount = 0

                                    ' The Y error low and high ends go into ClusterX and ClusterY,
                                    ' and the X error low and high ends into SpanHeights and
                                    ' ClusterWidths; each pair exists only when its error-bar set
                                    ' is active.
                                    If PL.YErrBar.Active = 1 Then
                                        ReDim .ClusterX(SPIn.ScatterParms.NumRows)
                                        ReDim .ClusterY(SPIn.ScatterParms.NumRows)
                                    End If

                                    If PL.XErrBar.Active = 1 Then
                                        ReDim .SpanHeights(SPIn.ScatterParms.NumRows)
                                        ReDim .ClusterWidths(SPIn.ScatterParms.NumRows)
                                    End If
                                End With
                            Next Grp
                        End If
                    Next Step1

                    ' NumPts counts accepted rows and is the index into PlotArray and the robust
                    ' arrays; TotalFreq and TotalWeighted sum Freq, and Freq times weight, over
                    ' those rows.
                    NumPts = 0
                    TotalFreq = 0.0
                    TotalWeighted = 0.0

                    ' Sized for every row; trimmed to NumPts once all curves are done.
                    ReDim PlotArray(SPIn.ScatterParms.NumRows)

                    ' The X read scale comes from Axis(2) and the Y read scale from Axis(0),
                    ' matching the axis pairing used throughout.
                    XScale = PL.Axis(2).Scale
                    YScale = PL.Axis(0).Scale
                    MinPlotX = PL.Axis(3).Ref.MinPlot
                    MinPlotY = PL.Axis(0).Ref.MinPlot
                    MaxPlotX = PL.Axis(3).Ref.MaxPlot
                    MaxPlotY = PL.Axis(0).Ref.MaxPlot

                    ' The extremes start at opposite ends of the Double range, so the first
                    ' accepted point replaces each of them.
                    MinX = 1.0E+308
                    MaxX = -1.0E+308
                    MinY = 1.0E+308
                    MaxY = -1.0E+308

                    ' The Z extremes on PL.PD use the same pattern; the symbol-drawing item later
                    ' maps Z to symbol size through them.
                    PL.PD.ZMin = 1.0E+308
                    PL.PD.ZMax = -1.0E+308

                    NumSubjects = 0

                    ' Subjects lists the distinct subject ids in first-seen order, and
                    ' SubjectCounts the summed frequency of each; both are sized for the worst
                    ' case of one subject per row.
                    ReDim Subjects(SPIn.ScatterParms.NumRows)
                    ReDim SubjectCounts(SPIn.ScatterParms.NumRows)

                    For k = 1 To SPIn.ScatterParms.NumRows
                        SubjectCounts(k) = 0
                    Next k

                    ' Main data pass: each input row is read and cleaned, and if it qualifies it
                    ' is appended to PlotArray, to its group's slot-0 entry and to its group's
                    ' sums.
                    For Step1 = 1 To SPIn.ScatterParms.NumRows

                        With SPIn.XYData(Step1)
                            ' TryReadValue returns the value under the axis scale in Xact or Yact
                            ' and sets XValid or YValid; a row is used only when both are valid.
                            PlotRenderer3.TryReadValue(.X, XScale, Xact, XValid)
                            PlotRenderer3.TryReadValue(.Y, YScale, Yact, YValid)

                            ' Negative weights count as zero, which makes the row fail the
                            ' acceptance test below.
                            Wt = .W
                            If Wt < 0.0 Then Wt = 0.0

                            ' Int rounds down, so only whole frequencies count: F = 2.7 gives Freq
                            ' = 2, and F = 0.9 gives 0, which rejects the row.
                            Freq = Int(.F)
                            If Freq < 0.0 Then Freq = 0.0

                            ' A row is kept only when this product is positive. For example, F = 3
                            ' and W = 0.5 give FreqWeight = 1.5, and that is the weight the point
                            ' carries in its group's sums.
                            FreqWeight = Freq * Wt

                            ' Without a radius variable every Z is set to -1.7E+308, the value
                            ' this code treats as "no value" throughout; symbol size falls back to
                            ' 100 for it.
                            If SPIn.ScatterParms.RadiusVar > 0 Then
                                Zact = CDbl(.Z)
                            Else
                                Zact = -1.7E+308
                            End If

                            TheText = .Text

                            ' Rows with an invalid X or Y, zero frequency or zero weight are
                            ' dropped: they touch no counters, curves, subjects or extremes.
                            If YValid And XValid And FreqWeight > 0.0 Then
                                NumPts += 1
                                TotalFreq += Freq
                                TotalWeighted += Freq * Wt

                                Counter.Id2 = NumPts

                                PlotArray(NumPts).X = Xact
                                PlotArray(NumPts).Y = Yact
                                PlotArray(NumPts).F = Freq
                                PlotArray(NumPts).W = Wt
                                PlotArray(NumPts).Z = Zact
                                PlotArray(NumPts).Text = TheText

                                ' A clone of the row's ErrY is stored, and its first N values are
                                ' converted with UnscaleValue under Axis(0)'s Scale and LogBaseId.
                                If PL.YErrBar.Active = 1 Then
                                    PlotArray(NumPts).ErrY = CType(.ErrY.Clone(), ErrorDataType)

                                    For k = 1 To CInt(PlotArray(NumPts).ErrY.N)
                                        PlotArray(NumPts).ErrY.Vals(k) = UnscaleValue(PlotArray(NumPts).ErrY.Vals(k), PL.Axis(0).Scale, PL.Axis(0).LogBaseId)
                                    Next k
                                End If

                                ' Same as for ErrY, using Axis(2)'s Scale and LogBaseId.
                                If PL.XErrBar.Active = 1 Then
                                    PlotArray(NumPts).ErrX = CType(.ErrX.Clone(), ErrorDataType)

                                    For k = 1 To CInt(PlotArray(NumPts).ErrX.N)
                                        PlotArray(NumPts).ErrX.Vals(k) = UnscaleValue(PlotArray(NumPts).ErrX.Vals(k), PL.Axis(2).Scale, PL.Axis(2).LogBaseId)
                                    Next k
                                End If

                                ' XScaled and YScaled are what the slot-0 points, all fits and all
                                ' group sums use; the raw Xact and Yact feed only the MinX/MaxX
                                ' and MinY/MaxY extremes.
                                PlotArray(NumPts).XScaled = UnscaleValue(PlotArray(NumPts).X, PL.Axis(2).Scale, PL.Axis(2).LogBaseId)
                                PlotArray(NumPts).YScaled = UnscaleValue(PlotArray(NumPts).Y, PL.Axis(0).Scale, PL.Axis(0).LogBaseId)

                                XScaledVal = PlotArray(NumPts).XScaled
                                YScaledVal = PlotArray(NumPts).YScaled

                                PlotArray(NumPts).Subject = .Subject

                                If PlotArray(NumPts).Subject <> 0 Then
                                    HasSubjects = True
                                End If

                                ' The sign is dropped only after HasSubjects has been set, so a
                                ' subject of -3 both switches subjects on and joins subject 3.
                                PlotArray(NumPts).Subject = Math.Abs(PlotArray(NumPts).Subject)

                                Found = False

                                ' Linear search over the distinct subjects seen so far, so the
                                ' cost grows with rows times subjects.
                                For k = 1 To NumSubjects
                                    If Subjects(k) = PlotArray(NumPts).Subject Then
                                        Found = True
                                        ' Frequency, not row count, is added, so a row with Freq 2
                                        ' counts twice for its subject.
                                        SubjectCounts(k) = CInt(SubjectCounts(k) + Freq)
                                        Exit For
                                    End If
                                Next k

                                ' A new subject is appended at the end, which keeps Subjects in
                                ' first-seen order; the per-subject connecting lines are later
                                ' drawn in that order.
                                If Not Found Then
                                    NumSubjects += 1
                                    Subjects(NumSubjects) = PlotArray(NumPts).Subject
                                    SubjectCounts(NumSubjects) = CInt(SubjectCounts(NumSubjects) + Freq)
                                End If

                                ' Combining groups puts every point into calculation group 1.
                                If PL.CombineGroups <> 0 Then
                                    PlotArray(NumPts).Group = 1
                                Else
                                    PlotArray(NumPts).Group = .Group
                                End If

                                ' Symbols and line formats are chosen by GroupActual, so with
                                ' CombineGroups each point still draws in its own group's style
                                ' while its statistics go to group 1.
                                If .GroupActual > 0 Then
                                    PlotArray(NumPts).GroupActual = .GroupActual
                                Else
                                    PlotArray(NumPts).GroupActual = PlotArray(NumPts).Group
                                End If

                                GroupNum = PlotArray(NumPts).Group

                                ' The robust arrays are filled for every accepted point at index
                                ' NumPts, before the missing-value test below, so they stay
                                ' aligned with PlotArray.
                                If DoRanking Then
                                    RobustX(NumPts) = XScaledVal
                                    RobustRow(NumPts) = Step1
                                    RobustFreq(NumPts) = Freq
                                    RobustW(NumPts) = Wt
                                    RobustGroup(NumPts) = GroupNum
                                End If

                                ' Points whose scaled X or Y came back as -1.7E+308 stay in
                                ' PlotArray and the raw extremes, but they are left out of the
                                ' group's curves and sums.
                                If Not (XScaledVal = -1.7E+308) And Not (YScaledVal = -1.7E+308) Then
                                    GroupIdx = PlotArray(NumPts).Group

                                    ' Appends the point to its group's slot-0 entry; after the
                                    ' increment, LineCount is both the count and the index of the
                                    ' newest point.
                                    With Curves.Runs(0).Entries(GroupIdx)
                                        .LineCount += 1
                                        .SpanStarts(.LineCount) = PlotArray(NumPts).GroupActual
                                        ' LineStarts keeps the input row number, and the expanded
                                        ' copies carry it along.
                                        .LineStarts(.LineCount) = Step1
                                        .LineBaselines(.LineCount) = XScaledVal
                                        .GlyphAdvances(.LineCount) = YScaledVal

                                        ' Points read before the first nonzero subject keep the
                                        ' default 0 here, which matches their subject of 0.
                                        If HasSubjects Then
                                            .LineEnds(.LineCount) = PlotArray(NumPts).Subject
                                        End If

                                        ' LineWidths holds the whole-number frequency that later
                                        ' decides how many copies the point gets in the expanded
                                        ' data; LineHeights holds its weight.
                                        .LineWidths(.LineCount) = Freq
                                        .LineHeights(.LineCount) = Wt

                                        ' Per-group X extremes on the scaled values; they become
                                        ' the Loess interval limits.
                                        If .LineBaselines(.LineCount) > GroupXMax(GroupIdx) Then
                                            GroupXMax(GroupIdx) = .LineBaselines(.LineCount)
                                        End If

                                        If .LineBaselines(.LineCount) < GroupXMin(GroupIdx) Then
                                            GroupXMin(GroupIdx) = .LineBaselines(.LineCount)
                                        End If

                                        ' ZMax and ZMin skip the no-value marker, so if every Z is
                                        ' missing they stay at their opposite-extreme start
                                        ' values.
                                        If SPIn.ScatterParms.RadiusVar > 0 Then
                                            .SpanWidths(.LineCount) = Zact

                                            If Zact <> -1.7E+308 Then
                                                If Zact > PL.PD.ZMax Then PL.PD.ZMax = Zact
                                                If Zact < PL.PD.ZMin Then PL.PD.ZMin = Zact
                                            End If
                                        End If

                                        .LineTexts(.LineCount) = TheText

                                        ' The bar ends from the stored copy are converted with
                                        ' UnscaleValue under the same axis Scale and LogBaseId as
                                        ' the point.
                                        If PL.YErrBar.Active = 1 Then
                                            .ClusterX(.LineCount) = UnscaleValue(PlotArray(NumPts).ErrY.BarLow, PL.Axis(0).Scale, PL.Axis(0).LogBaseId)
                                            .ClusterY(.LineCount) = UnscaleValue(PlotArray(NumPts).ErrY.BarHigh, PL.Axis(0).Scale, PL.Axis(0).LogBaseId)
                                        End If

                                        If PL.XErrBar.Active = 1 Then
                                            .SpanHeights(.LineCount) = UnscaleValue(PlotArray(NumPts).ErrX.BarLow, PL.Axis(2).Scale, PL.Axis(2).LogBaseId)
                                            .ClusterWidths(.LineCount) = UnscaleValue(PlotArray(NumPts).ErrX.BarHigh, PL.Axis(2).Scale, PL.Axis(2).LogBaseId)
                                        End If
                                    End With

                                    ' Weighted moment sums for the group: ColumnCount counts
                                    ' points, BaselineOffset sums Freq, KerningAmount sums
                                    ' FreqWeight, and the rest sum x, y, xy, x squared and y
                                    ' squared times FreqWeight (x goes into both MinScale and
                                    ' WordSpacing, y into both MaxScale and TextScale). For two
                                    ' points (1,2) and (3,4) of weight 1, the xy sum is 2 + 12 =
                                    ' 14.
                                    With Accum(PlotArray(NumPts).Group)
                                        .ColumnCount += 1
                                        .BaselineOffset = .BaselineOffset + Freq
                                        .KerningAmount = .KerningAmount + FreqWeight
                                        .MinScale = .MinScale + XScaledVal * FreqWeight
                                        .MaxScale = .MaxScale + YScaledVal * FreqWeight
                                        .WordSpacing = .WordSpacing + XScaledVal * FreqWeight
                                        .TextScale = .TextScale + YScaledVal * FreqWeight
                                        .HyphenWidth = .HyphenWidth + XScaledVal * YScaledVal * FreqWeight
                                        .LeadingValue = .LeadingValue + XScaledVal * XScaledVal * FreqWeight
                                        .SpaceBefore = .SpaceBefore + YScaledVal * YScaledVal * FreqWeight
                                    End With
                                End If

                                ' The raw extremes include every accepted point, including those
                                ' the missing-value test left out of the curves.
                                If Xact > MaxX Then MaxX = Xact
                                If Xact < MinX Then MinX = Xact
                                If Yact > MaxY Then MaxY = Yact
                                If Yact < MinY Then MinY = Yact
                            End If
                        End With
                    Next Step1

                    ' When error bars are shown, UpdateDataExtremes widens MinY/MaxY or MinX/MaxX
                    ' with each group's low and high bar ends under the axis scale.
                    If PL.YErrBar.Active = 1 Or PL.XErrBar.Active = 1 Then

                        If PL.YErrBar.ShowErrorBars = 1 Then
                            For Grp = 1 To PL.PD.NumGroupsCalc
                                With Curves.Runs(0).Entries(Grp)
                                    UpdateDataExtremes(.LineCount, .ClusterX, .ClusterY, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                End With
                            Next Grp
                        End If

                        If PL.XErrBar.ShowErrorBars = 1 Then
                            For Grp = 1 To PL.PD.NumGroupsCalc
                                With Curves.Runs(0).Entries(Grp)
                                    UpdateDataExtremes(.LineCount, .SpanHeights, .ClusterWidths, PL.Axis(3).Scale, PL.Axis(3).LogBaseId, MinX, MaxX)
                                End With
                            Next Grp
                        End If

                        ' With raw data symbols shown, each point's individual error values also
                        ' widen both ranges, using the first NErr values, where NErr is the
                        ' smaller of the two value counts.
                        If PL.RawDataSymbols.ShowSymbols <> 0 Then
                            For k = 1 To NumPts
                                With PlotArray(k)
                                    NErr = SpecialFunctions.MinInt(CInt(.ErrX.N), CInt(.ErrY.N))
                                    UpdateDataExtremes(NErr, .ErrX.Vals, .ErrX.Vals, PL.Axis(3).Scale, PL.Axis(3).LogBaseId, MinX, MaxX)
                                    UpdateDataExtremes(NErr, .ErrY.Vals, .ErrY.Vals, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                End With
                            Next k
                        End If

                    End If

                    ' With no accepted points the axes still get a one-unit range starting at the
                    ' last values read. For example, if the last row's X read as 5, the X range
                    ' becomes 5 to 6; with no rows at all, both ranges start at 0.
                    If NumPts = 0 Then
                        MinX = Xact
                        MaxX = Xact + 1.0
                        MinY = Yact
                        MaxY = Yact + 1.0
                    End If

                    ' Cuts the slot-0 coordinate, frequency, weight and error-end arrays to the
                    ' group's point count; SpanStarts, LineTexts, LineEnds and SpanWidths keep
                    ' their full length and are read only up to LineCount.
                    For Grp = 1 To Curves.Runs(0).Level
                        With Curves.Runs(0).Entries(Grp)
                            ReDim Preserve .LineStarts(.LineCount)
                            ReDim Preserve .LineBaselines(.LineCount)
                            ReDim Preserve .GlyphAdvances(.LineCount)
                            ReDim Preserve .LineWidths(.LineCount)
                            ReDim Preserve .LineHeights(.LineCount)

                            If PL.YErrBar.Active = 1 Then
                                ReDim Preserve .ClusterX(.LineCount)
                                ReDim Preserve .ClusterY(.LineCount)
                            End If

                            If PL.XErrBar.Active = 1 Then
                                ReDim Preserve .SpanHeights(.LineCount)
                                ReDim Preserve .ClusterWidths(.LineCount)
                            End If
                        End With

                        ' Builds the frequency-expanded copy, repeating each point Freq times in
                        ' input order.
                        If DoExpand Then
                            With Expanded.Runs(0).Entries(Grp)
                                ' BaselineOffset holds the group's summed Freq, which equals the
                                ' number of copies written below, because both count only points
                                ' that passed the same tests.
                                .LineCount = CInt(Accum(Grp).BaselineOffset)
                                ReDim .LineBaselines(.LineCount)
                                ReDim .GlyphAdvances(.LineCount)
                                ReDim .LineStarts(.LineCount)
                                ReDim .LineHeights(.LineCount)

                                If HasSubjects Then
                                    ReDim .LineEnds(.LineCount)
                                End If

                                Pos = 0

                                ' For example, points with frequencies 2 and 1 produce three
                                ' entries: the first point twice, then the second once.
                                For k = 1 To Curves.Runs(0).Entries(Grp).LineCount
                                    For Rep = 1 To CInt(Curves.Runs(0).Entries(Grp).LineWidths(k))
                                        Pos += 1

                                        If HasSubjects Then
                                            .LineEnds(Pos) = Curves.Runs(0).Entries(Grp).LineEnds(k)
                                        End If

                                        .LineBaselines(Pos) = Curves.Runs(0).Entries(Grp).LineBaselines(k)
                                        .GlyphAdvances(Pos) = Curves.Runs(0).Entries(Grp).GlyphAdvances(k)
                                        .LineHeights(Pos) = Curves.Runs(0).Entries(Grp).LineHeights(k)
                                        .LineStarts(Pos) = Curves.Runs(0).Entries(Grp).LineStarts(k)
                                    Next Rep
                                Next k
                            End With
                        End If
                    Next Grp

                    ' The connecting line gets its own copy of each group's points, so reordering
                    ' it leaves slot 0's parallel arrays (symbol group, text, error ends) aligned.
                    If (PL.ConnLine.Active Or PL.ConnFill.Active) <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            With Curves.Runs(PL.ConnLine.ID).Entries(Grp)
                                .LineCount = Curves.Runs(0).Entries(Grp).LineCount

                                ReDim .LineBaselines(.LineCount)
                                ReDim .GlyphAdvances(.LineCount)

                                If HasSubjects Then
                                    ReDim .LineEnds(.LineCount)
                                End If

                                ReDim Indx(.LineCount)

                                ' Option1 0 keeps input order; 1 and 2 take the index order that
                                ' ArraySorter.ArgSortDoubles returns for the X values or the Y
                                ' values.
                                Select Case PL.ConnLine.Option1
                                    Case 0
                                        For k = 1 To .LineCount
                                            Indx(k) = k
                                        Next k
                                    Case 1
                                        ArraySorter.ArgSortDoubles(.LineCount, Curves.Runs(0).Entries(Grp).LineBaselines, Indx)
                                    Case 2
                                        ArraySorter.ArgSortDoubles(.LineCount, Curves.Runs(0).Entries(Grp).GlyphAdvances, Indx)
                                End Select

                                ' Indx maps each output position to a source point, so subject ids
                                ' move with their points.
                                For k = 1 To .LineCount
                                    SrcIdx = Indx(k)

                                    If HasSubjects Then
                                        .LineEnds(k) = Curves.Runs(0).Entries(Grp).LineEnds(SrcIdx)
                                    End If

                                    .LineBaselines(k) = Curves.Runs(0).Entries(Grp).LineBaselines(SrcIdx)
                                    .GlyphAdvances(k) = Curves.Runs(0).Entries(Grp).GlyphAdvances(SrcIdx)
                                Next k
                            End With
                        Next Grp

                        ' Returning here leaves the metafile with nothing drawn on it.
                        If Worker.CancellationPending Then Return
                    End If

                    ' RankByTwoDoubleKeys fills RankIndex using RobustGroup and RobustX as its two
                    ' keys, and the walk below reads the points in that order.
                    If DoRanking Then
                        ReDim RankIndex(NumPts)
                        ArraySorter.RankByTwoDoubleKeys(NumPts, RobustGroup, RobustX, RankIndex)
                    End If

                    ' Robust lines need the points found at fractions 0.25, 0.5 and 0.75 of each
                    ' group's frequency total; Counter.Items holds those positions and the points
                    ' captured at them.
                    If DoRobust Then
                        ReDim Counter.Items(PL.PD.NumGroupsCalc)

                        For Grp = 1 To PL.PD.NumGroupsCalc
                            With Counter.Items(Grp)
                                ' GetIntegerBounds turns each fraction and the group's Freq total
                                ' into two integer positions, stored in the X and Y fields of
                                ' EndPoint, OriginPoint and ControlPoint.
                                CurveFitting.GetIntegerBounds(0.25, Accum(Grp).BaselineOffset, .EndPoint.X, .EndPoint.Y)
                                CurveFitting.GetIntegerBounds(0.5, Accum(Grp).BaselineOffset, .OriginPoint.X, .OriginPoint.Y)
                                CurveFitting.GetIntegerBounds(0.75, Accum(Grp).BaselineOffset, .ControlPoint.X, .ControlPoint.Y)
                            End With
                        Next Grp

                        ' Walks the points in ranked order and counts each one Freq times in its
                        ' group's EdgeCount, so a point with Freq 3 occupies three consecutive
                        ' positions.
                        For k = 1 To Counter.Id2
                            RowIdx = RankIndex(k)
                            GrpNum = PlotArray(RowIdx).Group

                            With Counter.Items(GrpNum)
                                FreqCount = CInt(PlotArray(RowIdx).F)

                                For Rep = 1 To FreqCount
                                    .EdgeCount += 1

                                    ' When the running count reaches a target position, the
                                    ' current point's scaled X and Y are recorded; one point can
                                    ' fill several targets.
                                    If .EdgeCount = .EndPoint.X Then
                                        .Top3.Y = PlotArray(RowIdx).YScaled
                                        .Top3.X = PlotArray(RowIdx).XScaled
                                    End If

                                    If .EdgeCount = .EndPoint.Y Then
                                        .Width3.Y = PlotArray(RowIdx).YScaled
                                        .Width3.X = PlotArray(RowIdx).XScaled
                                    End If

                                    If .EdgeCount = .OriginPoint.X Then
                                        .Left3.Y = PlotArray(RowIdx).YScaled
                                        .Left3.X = PlotArray(RowIdx).XScaled
                                    End If

                                    If .EdgeCount = .OriginPoint.Y Then
                                        .Bottom3.Y = PlotArray(RowIdx).YScaled
                                        .Bottom3.X = PlotArray(RowIdx).XScaled
                                    End If

                                    If .EdgeCount = .ControlPoint.X Then
                                        .Right2.Y = PlotArray(RowIdx).YScaled
                                        .Right2.X = PlotArray(RowIdx).XScaled
                                    End If

                                    If .EdgeCount = .ControlPoint.Y Then
                                        .Height2.Y = PlotArray(RowIdx).YScaled
                                        .Height2.X = PlotArray(RowIdx).XScaled
                                    End If
                                Next Rep
                            End With
                        Next k

                        ' The six captured points are copied into the accumulator, which is later
                        ' passed to DrawScatterRegressionLines for the robust paint items.
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            With Counter.Items(Grp)
                                Accum(Grp).RotationAngle = .Top3.X
                                Accum(Grp).SkewAngle = .Top3.Y
                                Accum(Grp).DpiX = .Left3.X
                                Accum(Grp).DpiY = .Left3.Y
                                Accum(Grp).Brightness = .Right2.X
                                Accum(Grp).Contrast = .Right2.Y
                                Accum(Grp).Opacity = .Width3.X
                                Accum(Grp).StrokeWidth = .Width3.Y
                                Accum(Grp).DashLength = .Bottom3.X
                                Accum(Grp).GapLength = .Bottom3.Y
                                Accum(Grp).ClipInset = .Height2.X
                                Accum(Grp).ClipRadius = .Height2.Y
                            End With
                        Next Grp
                    End If

                    ' UpdateStatistics derives the group's results from the sums; after it runs,
                    ' PageWidth acts as intercept and PageHeight as slope, which is how the
                    ' residual, fill and model-label code below use them.
                    For Grp = 1 To PL.PD.NumGroupsCalc
                        PlotRenderer3.UpdateStatistics(Accum(Grp))

                        ' For the two ANCOVA sub-types, when the graphics init type is not 1 and
                        ' OverrideLinReg is at least 1, TabStopWidth (formatted as LabelR below)
                        ' is replaced by CurveFit.R2. With OverrideLinReg 2, the slope also
                        ' becomes the shared FBeta(0) and the intercept the group's own
                        ' FBeta(Grp).
                        If (PL.PlotSubType = _PlotSubType.ManyGroupsTrendLineANCOVA Or PL.PlotSubType = _PlotSubType.ManyGroupsTrendLineANCOVA2G) AndAlso SPIn.ScatterParms.GraphicsInitType <> 1 AndAlso SPIn.ScatterParms.OverrideLinReg >= 1 Then
                            Accum(Grp).TabStopWidth = SPIn.ScatterParms.CurveFit.R2

                            If SPIn.ScatterParms.OverrideLinReg = 2 Then
                                Accum(Grp).PageHeight = SPIn.ScatterParms.CurveFit.FBeta(0)
                                Accum(Grp).PageWidth = SPIn.ScatterParms.CurveFit.FBeta(Grp)
                            End If
                        End If

                        ' The labels are rewritten for each group in turn, so after the loop
                        ' LabelR, LabelA, LabelB and the model text describe only the last
                        ' calculation group.
                        If SPIn.ScatterParms.GraphicsInitType <> 1 Then
                            SPIn.ScatterParms.Labels.LabelR = ListSamples.FormatNumberValue(Accum(Grp).TabStopWidth, StringTable.ReadString(561684))
                            SPIn.ScatterParms.Labels.LabelA = ListSamples.FormatNumberValue(Accum(Grp).PageWidth, StringTable.ReadString(181898))
                            SPIn.ScatterParms.Labels.LabelB = ListSamples.FormatNumberValue(Accum(Grp).PageHeight, StringTable.ReadString(181898))

                            ' The model text joins LabelY, a fixed string, the intercept, one of
                            ' two strings chosen by whether the slope is negative, the slope's
                            ' absolute value, another fixed string and LabelX, and is copied to
                            ' LabelM; a nonzero DontChangeModel keeps the existing text.
                            If SPIn.ScatterParms.DontChangeModel = 0 Then
                                SPIn.ScatterParms.Labels.Model = SPIn.ScatterParms.Labels.LabelY & StringTable.ReadString(566560) & SPIn.ScatterParms.Labels.LabelA &
                                    If(Accum(Grp).PageHeight < 0.0, StringTable.ReadString(1753), StringTable.ReadString(293499)) &
                                    ListSamples.FormatNumberValue(Math.Abs(Accum(Grp).PageHeight), StringTable.ReadString(181898)) &
                                    StringTable.ReadString(195739) & SPIn.ScatterParms.Labels.LabelX
                                SPIn.ScatterParms.Labels.LabelM = SPIn.ScatterParms.Labels.Model
                            End If
                        End If
                    Next Grp

                    ' Residual targets are computed only for groups with at least two points, the
                    ' same test the drawing item applies.
                    If PL.ResidLine.Active <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            If Accum(Grp).ColumnCount >= 2 Then
                                With Curves.Runs(PL.ResidLine.ID).Entries(Grp)
                                    .LineCount = Curves.Runs(0).Entries(Grp).LineCount
                                    ReDim .LineBaselines(.LineCount)
                                    ReDim .GlyphAdvances(.LineCount)

                                    For k = 1 To Curves.Runs(0).Entries(Grp).LineCount
                                        .LineBaselines(k) = Curves.Runs(0).Entries(Grp).LineBaselines(k)
                                        ' Each point's predicted Y is intercept plus slope times
                                        ' its X: with intercept 1 and slope 2, a point at x = 3
                                        ' gets 7, and its residual segment later runs from the
                                        ' observed Y to 7.
                                        .GlyphAdvances(k) = Accum(Grp).PageWidth + Accum(Grp).PageHeight * .LineBaselines(k)
                                    Next k

                                    ' The predicted values widen the Y range, so the residual
                                    ' segments fall inside the axis.
                                    AccumulateSeriesRange(.LineCount, .GlyphAdvances, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                End With
                            End If
                        Next Grp
                    End If

                    ' For each group with at least two points, the ellipse is sampled at
                    ' ProbEllipse.NumCalcs points from the group's accumulator and the chosen
                    ' alpha.
                    If (PL.ProbEllipse.Active Or PL.ProbEllipseFill.Active) <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            If Accum(Grp).ColumnCount >= 2 Then
                                With Curves.Runs(PL.ProbEllipse.ID).Entries(Grp)
                                    .LineCount = PL.ProbEllipse.NumCalcs

                                    If PL.AlphaFlag = 0 Then
                                        Alpha = PL.ProbEllipse.Alpha
                                    Else
                                        Alpha = PL.Alpha_In
                                    End If

                                    PlotRenderer3.ComputeEllipsePoints(.LineCount, Alpha, Accum(Grp), .LineBaselines, .GlyphAdvances)

                                    ' Only an ellipse whose accumulator is marked IsDirty widens
                                    ' the ranges, and only those ellipses are later drawn as
                                    ' outlines.
                                    If Accum(Grp).IsDirty Then
                                        AccumulateSeriesRange(.LineCount, .GlyphAdvances, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                        AccumulateSeriesRange(.LineCount, .LineBaselines, PL.Axis(3).Scale, PL.Axis(3).LogBaseId, MinX, MaxX)
                                    End If
                                End With
                            End If
                        Next Grp

                        If Worker.CancellationPending Then Return
                    End If

                    ' The X axis is finished here, before any smoother or band runs: the
                    ' polynomial fit and the band sampling below read Axis(2).Ref.Minimum and
                    ' Maximum, so moving this step after them would make them use the wrong range.
                    PL.PD.PointCount = NumPts
                    PL.PD.LogScale(PL.PD.IndexX) = PL.Axis(2).Scale
                    ' Both X axes get the same data extremes.
                    PL.Axis(2).Ref.DataMax = MaxX
                    PL.Axis(2).Ref.DataMin = MinX
                    PL.Axis(3).Ref.DataMax = MaxX
                    PL.Axis(3).Ref.DataMin = MinX

                    ' ApplyAxisScale and ComputeAxisRange settle the X pair's range; the Meta X
                    ' limits then copy Axis(2)'s resulting Ref.Minimum and Maximum.
                    ApplyAxisScale(PL.Axis(2), PL.Axis(3), MinX, MaxX, False)

                    PlotRenderer3.ComputeAxisRange(PL.Axis(2))
                    PlotRenderer3.ComputeAxisRange(PL.Axis(3))

                    PL.Meta.Max(PL.Meta.XAxisIndex) = PL.Axis(2).Ref.Maximum
                    PL.Meta.Min(PL.Meta.XAxisIndex) = PL.Axis(2).Ref.Minimum

                    ' Loess runs on each group's expanded data and produces NumCalcs points
                    ' between the group's own X extremes.
                    If (PL.Loess.Active Or PL.LoessFill.Active) <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            ErrFlag = 0

                            With Curves.Runs(PL.Loess.ID).Entries(Grp)
                                LoessInfo.N = Expanded.Runs(0).Entries(Grp).LineCount
                                ' Option1 is a percentage: 30 gives a fraction of 0.30, and
                                ' anything below 1 is raised to 0.01.
                                LoessInfo.Frac = PL.Loess.Option1 / 100.0

                                If LoessInfo.Frac < 0.01 Then LoessInfo.Frac = 0.01
                                If LoessInfo.Frac > 99.0 Then LoessInfo.Frac = 0.99

                                LoessInfo.NumIters = PL.Loess.Option3
                                ' P is Option2 plus one; NumIters comes from Option3.
                                LoessInfo.P = PL.Loess.Option2 + 1
                                LoessInfo.XMax = GroupXMax(Grp)
                                LoessInfo.XMin = GroupXMin(Grp)
                                LoessInfo.NumIntervals = PL.Loess.NumCalcs

                                .LineCount = PL.Loess.NumCalcs

                                CurveFitting.BuildLoessIntervals(LoessInfo, Expanded.Runs(0).Entries(Grp).LineBaselines, Expanded.Runs(0).Entries(Grp).GlyphAdvances,
                                                                 .LineBaselines, .GlyphAdvances, ErrFlag)

                                ' A nonzero ErrFlag empties the curve, so it widens no range and
                                ' draws nothing; the other smoothers below handle errors the same
                                ' way.
                                If ErrFlag <> 0 Then
                                    .LineCount = 0
                                End If

                                ' Smoothed curves widen only the Y range, because the X range is
                                ' already fixed.
                                AccumulateSeriesRange(.LineCount, .GlyphAdvances, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                            End With
                        Next Grp
                    End If

                    ' Spline produces NumCalcs points from each group's expanded data, and Option1
                    ' plus one is passed as its third argument.
                    If (PL.Spline.Active Or PL.SplineFill.Active) <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            ErrFlag = 0

                            With Curves.Runs(PL.Spline.ID).Entries(Grp)
                                .LineCount = PL.Spline.NumCalcs

                                CurveFitting.FitSmoothingCurve(Expanded.Runs(0).Entries(Grp).LineCount, .LineCount, PL.Spline.Option1 + 1,
                                                               Expanded.Runs(0).Entries(Grp).LineBaselines, Expanded.Runs(0).Entries(Grp).GlyphAdvances,
                                                               .LineBaselines, .GlyphAdvances, ErrFlag)

                                If ErrFlag <> 0 Then
                                    .LineCount = 0
                                End If

                                AccumulateSeriesRange(.LineCount, .GlyphAdvances, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                            End With
                        Next Grp
                    End If

                    ' Median smoothing returns one output point per expanded input point, with
                    ' Option1 as its setting.
                    If (PL.MedSmooth.Active Or PL.MedSmoothFill.Active) <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            ErrFlag = 0

                            With Curves.Runs(PL.MedSmooth.ID).Entries(Grp)
                                .LineCount = Expanded.Runs(0).Entries(Grp).LineCount

                                CurveFitting.SmoothSeries(Expanded.Runs(0).Entries(Grp).LineCount, PL.MedSmooth.Option1,
                                                          Expanded.Runs(0).Entries(Grp).LineBaselines, Expanded.Runs(0).Entries(Grp).GlyphAdvances,
                                                          .LineBaselines, .GlyphAdvances, ErrFlag)

                                If ErrFlag <> 0 Then
                                    .LineCount = 0
                                End If

                                AccumulateSeriesRange(.LineCount, .GlyphAdvances, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                            End With
                        Next Grp
                    End If

                    ' The polynomial fit receives the finished X axis minimum and maximum, which
                    ' is why the X axis is settled first.
                    If (PL.Poly.Active Or PL.PolyFill.Active) <> 0 Then
                        For Grp = 1 To PL.PD.NumGroupsCalc
                            ErrFlag = 0

                            With Curves.Runs(PL.Poly.ID).Entries(Grp)
                                .LineCount = PL.Poly.NumCalcs

                                CurveFitting.FitPolynomialCurve(Expanded.Runs(0).Entries(Grp).LineCount, .LineCount, PL.Poly,
                                                                PL.Axis(2).Ref.Minimum, PL.Axis(2).Ref.Maximum,
                                                                Expanded.Runs(0).Entries(Grp).LineBaselines, Expanded.Runs(0).Entries(Grp).GlyphAdvances,
                                                                .LineBaselines, .GlyphAdvances, ErrFlag)

                                If ErrFlag <> 0 Then
                                    .LineCount = 0
                                End If

                                AccumulateSeriesRange(.LineCount, .GlyphAdvances, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                            End With
                        Next Grp
                    End If

                    ' The interval and band curves are sampled on one X grid spanning the X axis,
                    ' and StepSize uses CLInd.NumCalcs for all three. For an axis from 0 to 10
                    ' with NumCalcs 101, StepSize is 0.1 and the samples fall at 0, 0.1, ..., 10.
                    If DoRegression Then
                        StepSize = (PL.Axis(2).Ref.Maximum - PL.Axis(2).Ref.Minimum) / (PL.CLInd.NumCalcs - 1)

                        ' No band is computed when the step is not positive or when
                        ' ScatterParms.CurveFitFlag is nonzero; those Curves entries then stay
                        ' empty.
                        If StepSize > 0.0 AndAlso SPIn.ScatterParms.CurveFitFlag = 0 Then
                            For Grp = 1 To PL.PD.NumGroupsCalc

                                If (PL.CLIndFill.Active Or PL.CLInd.Active) <> 0 Then
                                    With Curves.Runs(PL.CLInd.ID).Entries(Grp)
                                        ' Each band entry gets X samples plus two Y arrays,
                                        ' GlyphAdvances and GlyphOffsets; the drawing items plot
                                        ' them as two separate curves and fill between them.
                                        .LineCount = PL.CLInd.NumCalcs

                                        ReDim .LineBaselines(.LineCount)
                                        ReDim .GlyphAdvances(.LineCount)
                                        ReDim .GlyphOffsets(.LineCount)

                                        For k = 1 To .LineCount
                                            .LineBaselines(k) = PL.Axis(2).Ref.Minimum + (k - 1) * StepSize
                                        Next k

                                        If PL.AlphaFlag = 0 Then
                                            Alpha = PL.CLInd.Alpha
                                        Else
                                            Alpha = PL.Alpha_In
                                        End If

                                        ' The integer argument selects the band: 1 for CLInd, 2
                                        ' for CLMean, 3 for ConBand, with 4 used for CLInd under
                                        ' the Radial sub-type.
                                        Select Case PL.PlotSubType
                                            Case _PlotSubType.Radial
                                                PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 4, Accum(Grp), Alpha, .GlyphAdvances, .GlyphOffsets)

                                            Case _PlotSubType.ManyGroupsTrendLineANCOVA, _PlotSubType.ManyGroupsTrendLineANCOVA2G
                                                If Not (SPIn.ScatterParms.GraphicsInitType = 1) And SPIn.ScatterParms.OverrideLinReg >= 1 Then
                                                    ' For the ANCOVA sub-types with OverrideLinReg of at
                                                    ' least 1, the limits come from LeastSquaresMeans,
                                                    ' using the group index and SPIn.ScatterParms.M
                                                    ' instead of the group's own sums.
                                                    LeastSquaresMeans.ComputeLimitsForLevels(Grp, .LineBaselines, .LineCount, 1, .GlyphAdvances, .GlyphOffsets, SPIn.ScatterParms.M)
                                                Else
                                                    PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 1, Accum(Grp), Alpha, .GlyphAdvances, .GlyphOffsets)
                                                End If

                                            Case Else
                                                PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 1, Accum(Grp), Alpha, .GlyphAdvances, .GlyphOffsets)
                                        End Select

                                        ' Both limit arrays widen the Y range.
                                        UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                    End With
                                End If

                                ' Same steps as above, with selector 2 and CLMean's own sample
                                ' count and alpha; the X samples still use the shared StepSize.
                                If (PL.CLMeanFill.Active Or PL.CLMean.Active) <> 0 Then
                                    With Curves.Runs(PL.CLMean.ID).Entries(Grp)
                                        .LineCount = PL.CLMean.NumCalcs

                                        ReDim .LineBaselines(.LineCount)
                                        ReDim .GlyphAdvances(.LineCount)
                                        ReDim .GlyphOffsets(.LineCount)

                                        For k = 0 To .LineCount
                                            .LineBaselines(k) = PL.Axis(2).Ref.Minimum + (k - 1) * StepSize
                                        Next k

                                        If PL.AlphaFlag = 0 Then
                                            Alpha = PL.CLMean.Alpha
                                        Else
                                            Alpha = PL.Alpha_In
                                        End If

                                        Select Case PL.PlotSubType
                                            Case _PlotSubType.ManyGroupsTrendLineANCOVA, _PlotSubType.ManyGroupsTrendLineANCOVA2G
                                                If Not (SPIn.ScatterParms.GraphicsInitType = 1) And SPIn.ScatterParms.OverrideLinReg >= 1 Then
                                                    LeastSquaresMeans.ComputeLimitsForLevels(Grp, .LineBaselines, .LineCount, 2, .GlyphAdvances, .GlyphOffsets, SPIn.ScatterParms.M)
                                                Else
                                                    PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 2, Accum(Grp), Alpha, .GlyphAdvances, .GlyphOffsets)
                                                End If

                                            Case Else
                                                PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 2, Accum(Grp), Alpha, .GlyphAdvances, .GlyphOffsets)
                                        End Select

                                        UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                    End With
                                End If

                                ' Same steps again for the confidence band, with selector 3 and
                                ' ConBand's sample count and alpha.
                                If (PL.ConBand.Active Or PL.ConBandFill.Active) <> 0 Then
                                    With Curves.Runs(PL.ConBand.ID).Entries(Grp)
                                        .LineCount = PL.ConBand.NumCalcs

                                        ReDim .LineBaselines(.LineCount)
                                        ReDim .GlyphAdvances(.LineCount)
                                        ReDim .GlyphOffsets(.LineCount)

                                        For k = 0 To .LineCount
                                            .LineBaselines(k) = PL.Axis(2).Ref.Minimum + (k - 1) * StepSize
                                        Next k

                                        If PL.AlphaFlag = 0 Then
                                            Alpha = PL.ConBand.Alpha
                                        Else
                                            Alpha = PL.Alpha_In
                                        End If

                                        ' For the two ANCOVA sub-types, ComputeSigmaPoints is not
                                        ' called for this band.
                                        Select Case PL.PlotSubType
                                            Case _PlotSubType.ManyGroupsTrendLineANCOVA, _PlotSubType.ManyGroupsTrendLineANCOVA2G
                                            Case Else
                                                PlotRenderer3.ComputeSigmaPoints(.LineBaselines, .LineCount, 3, Accum(Grp), Alpha, .GlyphAdvances, .GlyphOffsets)
                                        End Select

                                        UpdateDataExtremes(.LineCount, .GlyphAdvances, .GlyphOffsets, PL.Axis(0).Scale, PL.Axis(0).LogBaseId, MinY, MaxY)
                                    End With
                                End If
                            Next Grp
                        End If
                    End If

                    ' The Y axis is finished only now, after every residual, ellipse, smoother and
                    ' band has widened MinY and MaxY.
                    PL.Axis(0).Ref.DataMax = MaxY
                    PL.Axis(0).Ref.DataMin = MinY
                    PL.Axis(1).Ref.DataMax = MaxY
                    PL.Axis(1).Ref.DataMin = MinY

                    AxisScaling.SetAxisLines(PL)

                    PL.PD.LogScale(PL.PD.IndexY) = PL.Axis(0).Scale

                    ' ApplyAxisScale runs for the Y pair after SetAxisLines and after the Y index
                    ' of LogScale is set.
                    ApplyAxisScale(PL.Axis(0), PL.Axis(1), MinY, MaxY, False)

                    If Worker.CancellationPending Then Return

                    ' PlotArray is cut to the accepted points before it is handed to the border,
                    ' data-element and error-bar drawing calls.
                    ReDim Preserve PlotArray(NumPts)

                    ' FillTemplateText runs after LabelR, LabelA, LabelB and the model strings
                    ' were set above, so it reads the updated ScatterParms for axis labels,
                    ' titles, comments and legend labels.
                    PlotRenderer3.FillTemplateText(PL.Axis(2).Label, SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Axis(3).Label, SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Axis(0).Label, SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Axis(1).Label, SPIn.ScatterParms)

                    PlotRenderer3.FillTemplateText(PL.Labs.Title1(2), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title2(2), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title1(3), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title2(3), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title1(0), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title2(0), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title1(1), SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Labs.Title2(1), SPIn.ScatterParms)

                    For k = 1 To PL.Labs.NumComments
                        PlotRenderer3.FillTemplateText(PL.Labs.Comments(k), SPIn.ScatterParms)
                    Next k

                    PlotRenderer3.FillTemplateText(PL.Legend.Label, SPIn.ScatterParms)
                    PlotRenderer3.FillTemplateText(PL.Legend.Label2, SPIn.ScatterParms)

                    If Worker.CancellationPending Then Return

                    ' The Y ranges are settled after the template fill, and the Meta Y limits copy
                    ' Axis(0)'s result.
                    PlotRenderer3.ComputeAxisRange(PL.Axis(0))
                    PlotRenderer3.ComputeAxisRange(PL.Axis(1))

                    PL.Meta.Max(PL.Meta.YAxisIndex) = PL.Axis(0).Ref.Maximum
                    PL.Meta.Min(PL.Meta.YAxisIndex) = PL.Axis(0).Ref.Minimum

                    ' MeasureAxisLabels runs on Gr for all four axes before the legend and layout
                    ' steps.
                    ForestPlotRenderer.MeasureAxisLabels(PL.Axis(0), Gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(PL.Axis(1), Gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(PL.Axis(3), Gr, 0.0)
                    ForestPlotRenderer.MeasureAxisLabels(PL.Axis(2), Gr, 0.0)

                    ' The extra lines and the first two grid lines of each index are prepared once
                    ' here; the grid paint items draw them.
                    BuildExtraLines(PL.NumExtraLines, PL.ExtraLines, PL.ExtraLineAddEnds, PL.GridLine1(0), PL.GridLine2(0), PL.GridLine1(1), PL.GridLine2(1))

                    ' NewGroup becomes True when any active element has its legend text label
                    ' shown; each element has a fixed TextLabels index, from 1 for RegLine to 17
                    ' for RobRegQ.
                    NewGroup = False

                    ' And is bitwise on the two integer flags, so with flags that are 0 or 1 the
                    ' test is true only when both are 1.
                    If (PL.RegLine.Active And PL.Legend.TextLabels(1).Show) <> 0 Then NewGroup = True
                    If (PL.ResidLine.Active And PL.Legend.TextLabels(2).Show) <> 0 Then NewGroup = True
                    If (PL.CLInd.Active And PL.Legend.TextLabels(3).Show) <> 0 Then NewGroup = True
                    If (PL.CLMean.Active And PL.Legend.TextLabels(4).Show) <> 0 Then NewGroup = True
                    If (PL.Poly.Active And PL.Legend.TextLabels(5).Show) <> 0 Then NewGroup = True
                    If (PL.Loess.Active And PL.Legend.TextLabels(6).Show) <> 0 Then NewGroup = True
                    If (PL.MedSmooth.Active And PL.Legend.TextLabels(7).Show) <> 0 Then NewGroup = True
                    If (PL.Spline.Active And PL.Legend.TextLabels(8).Show) <> 0 Then NewGroup = True
                    If (PL.ConnLine.Active And PL.Legend.TextLabels(9).Show) <> 0 Then NewGroup = True
                    If (PL.MeanLineVert.Active And PL.Legend.TextLabels(10).Show) <> 0 Then NewGroup = True
                    If (PL.MeanLineHort.Active And PL.Legend.TextLabels(11).Show) <> 0 Then NewGroup = True
                    If (PL.LinRegXY.Active And PL.Legend.TextLabels(12).Show) <> 0 Then NewGroup = True
                    If (PL.OrthReg.Active And PL.Legend.TextLabels(13).Show) <> 0 Then NewGroup = True
                    If (PL.ConBand.Active And PL.Legend.TextLabels(14).Show) <> 0 Then NewGroup = True
                    If (PL.ProbEllipse.Active And PL.Legend.TextLabels(15).Show) <> 0 Then NewGroup = True
                    If (PL.RobRegM.Active And PL.Legend.TextLabels(16).Show) <> 0 Then NewGroup = True
                    If (PL.RobRegQ.Active And PL.Legend.TextLabels(17).Show) <> 0 Then NewGroup = True

                    ' Combining groups makes every line use the single base format. When a legend
                    ' text label is shown, per-group legend entries are switched off for every
                    ' label except index 2, the residual line's.
                    If PL.CombineGroups <> 0 Then
                        If NewGroup Then
                            For k = 1 To 17
                                If k <> 2 Then PL.Legend.TextLabels(k).ShowByGroups = 0
                            Next k
                        End If

                        PL.RegLine.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.CLInd.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.CLMean.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.Poly.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.Loess.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.MedSmooth.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.Spline.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.ConnLine.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.MeanLineVert.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.MeanLineHort.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.LinRegXY.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.OrthReg.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.ConBand.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.ProbEllipse.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.RobRegM.Line.FormatSource = _ObjectFormatSource.SingleBase
                        PL.RobRegQ.Line.FormatSource = _ObjectFormatSource.SingleBase
                    End If

                    ' CountVisibleLines adds to ExtraCount from the extra and user lines, and
                    ' ValidateSymbolRefs may adjust it further; any visible extra item also forces
                    ' NewGroup.
                    ExtraCount = 0
                    LegendLayout.CountVisibleLines(ExtraCount, PL.NumLines, PL.Legend, PL.ExtraLines, PL.Line)
                    LegendLayout.ValidateSymbolRefs(ExtraCount, PL.Legend, PL.ExtraSymbols)

                    If ExtraCount > 0 Then NewGroup = True

                    ' With IndPlots 0 every labelled group is shown in the legend. Otherwise only
                    ' groups whose slot-0 entry has points are shown, and the visibility update
                    ' receives 1 instead of the label count.
                    If SPIn.ScatterParms.IndPlots = 0 Then
                        For k = 1 To NumGroupLabels
                            PL.Legend.GroupLabels(k).ShowGroup = True
                        Next k

                        LegendLayout.UpdateGroupLegendVisibility(NumGroupLabels, NewGroup, PL.Legend)
                    Else
                        For k = 1 To NumGroupLabels
                            PL.Legend.GroupLabels(k).ShowGroup = Curves.Runs(0).Entries(k).LineCount > 0
                        Next k

                        LegendLayout.UpdateGroupLegendVisibility(1, NewGroup, PL.Legend)
                    End If

                    ' Legend titles are laid out first, then the entries are built in two passes.
                    LegendLayout.LayoutLegendTitles(1, PL.Legend, Gr)
                    LegendLayout.DrawLegendEntries(1, PL, Gr)

                    ' Entry is reallocated without Preserve between the passes, ten slots beyond
                    ' NumEntries, so the second pass starts from a cleared array sized from the
                    ' first pass's count.
                    ReDim PL.Legend.Entry(PL.Legend.NumEntries + 10)

                    LegendLayout.DrawLegendEntries(2, PL, Gr)

                    ' The legend is fitted to PL.PD's data width and height, and then
                    ' LayoutScatterPlot positions everything on Gr.
                    LegendLayout.FitLegendLayout(PL.PD.DataWidth, PL.PD.DataHeight, PL.Legend)

                    If Worker.CancellationPending Then Return

                    ChartRenderer2.LayoutScatterPlot(PL, Gr)

                    ' The background fill and frame cover the whole drawing, from 0 to
                    ' Meta.RightEdge and from 0 to Meta.Bottom.
                    If PL.PD.ShowBackgroundFill <> 0 Then
                        AxisHelper.FillRectangle(PL.PD.BackgroundTransparency, PL.PD.BackgroundFill, 0, PL.Meta.RightEdge, 0, PL.Meta.Bottom, Gr)
                    End If

                    If PL.PD.ShowBackgroundFrame <> 0 Then
                        AxisHelper.DrawBoxOutline(PL.PD.BackgroundFrame, 0, PL.Meta.RightEdge, 0, PL.Meta.Bottom, Gr)
                    End If

                    ' The interior rectangle is the axis positions pushed outward by the iExtend
                    ' values.
                    InnerX1 = PL.Meta.AxisLoc(0) - PL.Meta.iExtend(0)
                    InnerX2 = PL.Meta.AxisLoc(1) + PL.Meta.iExtend(1)
                    InnerY1 = PL.Meta.AxisLoc(2) - PL.Meta.iExtend(3)
                    InnerY2 = PL.Meta.AxisLoc(3) + PL.Meta.iExtend(2)

                    If PL.PD.ShowInteriorFill <> 0 Then
                        AxisHelper.FillRectangle(PL.PD.InteriorTransparency, PL.PD.InteriorFill, InnerX1, InnerX2, InnerY1, InnerY2, Gr)
                    End If

                    ' ComputeSlopeIntercept receives each axis's Meta minimum and maximum with two
                    ' axis positions (AxisLoc(3) then AxisLoc(2) for Y, AxisLoc(0) then AxisLoc(1)
                    ' for X) and writes the Meta intercept and slope that LinearValue later uses
                    ' to turn data values into positions on Gr.
                    ChartRenderer2.ComputeSlopeIntercept(PL.Meta.Min(PL.Meta.YAxisIndex), PL.Meta.Max(PL.Meta.YAxisIndex),
                                                         PL.Meta.AxisLoc(3), PL.Meta.AxisLoc(2),
                                                         PL.Meta.Intercept(PL.Meta.YAxisIndex), PL.Meta.Slope(PL.Meta.YAxisIndex))

                    ChartRenderer2.ComputeSlopeIntercept(PL.Meta.Min(PL.Meta.XAxisIndex), PL.Meta.Max(PL.Meta.XAxisIndex),
                                                         PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1),
                                                         PL.Meta.Intercept(PL.Meta.XAxisIndex), PL.Meta.Slope(PL.Meta.XAxisIndex))

                    ' Each axis pair shares one mapping. Every point, error bar and crossbar below
                    ' is placed through these Intercept and Slope values, so they must be set
                    ' before the paint loop.
                    PL.Axis(3).Intercept = PL.Meta.Intercept(PL.Meta.XAxisIndex)
                    PL.Axis(3).Slope = PL.Meta.Slope(PL.Meta.XAxisIndex)

                    PL.Axis(2).Intercept = PL.Meta.Intercept(PL.Meta.XAxisIndex)
                    PL.Axis(2).Slope = PL.Meta.Slope(PL.Meta.XAxisIndex)

                    PL.Axis(0).Intercept = PL.Meta.Intercept(PL.Meta.YAxisIndex)
                    PL.Axis(0).Slope = PL.Meta.Slope(PL.Meta.YAxisIndex)

                    PL.Axis(1).Intercept = PL.Meta.Intercept(PL.Meta.YAxisIndex)
                    PL.Axis(1).Slope = PL.Meta.Slope(PL.Meta.YAxisIndex)

                    If Worker.CancellationPending Then Return

                    ' DrawAxisPart is called with -1 for each axis before any element is painted.
                    AxisHelper.DrawAxisPart(-1, PL.Axis(0), PL.Meta, Gr)
                    AxisHelper.DrawAxisPart(-1, PL.Axis(1), PL.Meta, Gr)
                    AxisHelper.DrawAxisPart(-1, PL.Axis(2), PL.Meta, Gr)
                    AxisHelper.DrawAxisPart(-1, PL.Axis(3), PL.Meta, Gr)

                    ' FillIndexTable chooses the table that maps entries of the paint order to
                    ' item codes: table 4 when any error bars are active, table 0 otherwise.
                    If PL.YErrBar.Active = 1 Or PL.XErrBar.Active = 1 Then
                        FillIndexTable(4, PaintIndexCount, PaintIndex)
                    Else
                        FillIndexTable(0, PaintIndexCount, PaintIndex)
                    End If

                    ' Elements are painted in the order listed in PL.PaintListBoxOrder, so later
                    ' items draw over earlier ones. Each entry is translated through PaintIndex to
                    ' an item code, and a pending cancel is checked before every item.
                    For Step1 = 0 To PL.NumPaintListBoxOrder

                        If Worker.CancellationPending Then Return

                        PaintItem = PaintIndex(PL.PaintListBoxOrder(Step1))

                        Select Case PaintItem

                            ' Legend item: with error bars active, the compact legend is used
                            ' unless ProcDataInputType is 4.
                            Case 48
                                If PL.Legend.ShowLegend <> 0 Then
                                    If PL.YErrBar.Active = 1 Or PL.XErrBar.Active = 1 Then
                                        If SPIn.ScatterParms.ProcDataInputType <> 4 Then
                                            LegendLayout.DrawScatterLegendCompact(PL, Gr)
                                        Else
                                            LegendLayout.DrawScatterLegend(PL, Gr)
                                        End If
                                    Else
                                        LegendLayout.DrawScatterLegend(PL, Gr)
                                    End If
                                End If

                            ' Marginal border plots are drawn when any of the four vertical or
                            ' four horizontal kinds is active; their Active flags are summed, so
                            ' any nonzero total counts.
                            Case 47
                                DrawBorders = False
                                If (PL.BorderDotVert.Active + PL.BorderBoxVert.Active + PL.BorderHistoVert.Active + PL.BorderDTraceVert.Active) <> 0 Then
                                    DrawBorders = True
                                End If
                                If (PL.BorderDotHort.Active + PL.BorderBoxHort.Active + PL.BorderHistoHort.Active + PL.BorderDTraceHort.Active) <> 0 Then
                                    DrawBorders = True
                                End If

                                If DrawBorders Then
                                    BorderRenderer.DrawBorderPlots(PL, PlotArray, Gr)
                                End If

                            ' Items 5, 4, 6 and 2 draw the X pair's tick labels, axis lines, ticks
                            ' and grid; items 8, 7, 9 and 3 do the same for the Y pair. Labels are
                            ' drawn only for axes whose Ref.Active is set.
                            Case 5
                                If PL.Axis(2).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(PL.Axis(2), Gr, False)
                                If PL.Axis(3).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(PL.Axis(3), Gr, False)

                            Case 4
                                If PL.Axis(2).Line.Active = 1 Then
                                    AxisHelper.DrawAxisPart(4, PL.Axis(2), PL.Meta, Gr)
                                End If

                                If PL.Axis(3).Line.Active = 1 Then
                                    AxisHelper.DrawAxisPart(4, PL.Axis(3), PL.Meta, Gr)
                                End If

                            ' Ticks are drawn for an axis when either its major or its minor tick
                            ' set is active.
                            Case 6
                                ShowTicks = False
                                If PL.Axis(2).TickMajor.Active <> 0 Then ShowTicks = True
                                If PL.Axis(2).TickMinor.Active <> 0 Then ShowTicks = True

                                If ShowTicks Then
                                    AxisHelper.DrawAxisPart(6, PL.Axis(2), PL.Meta, Gr)
                                End If

                                ShowTicks = False
                                If PL.Axis(3).TickMajor.Active <> 0 Then ShowTicks = True
                                If PL.Axis(3).TickMinor.Active <> 0 Then ShowTicks = True

                                If ShowTicks Then
                                    AxisHelper.DrawAxisPart(6, PL.Axis(3), PL.Meta, Gr)
                                End If

                            Case 2
                                ShowGrid = False
                                If PL.Axis(2).GridMajor.Active <> 0 Then ShowGrid = True
                                If PL.Axis(2).GridMinor.Active <> 0 Then ShowGrid = True

                                If ShowGrid Then
                                    AxisHelper.DrawAxisPart(2, PL.Axis(2), PL.Meta, Gr)
                                End If

                                ' Axis(3)'s grid is drawn only when Axis(2) has none, so at most
                                ' one X grid appears; the Y grid item treats Axis(0) and Axis(1)
                                ' the same way.
                                If Not ShowGrid Then
                                    If PL.Axis(3).GridMajor.Active <> 0 Then ShowGrid = True
                                    If PL.Axis(3).GridMinor.Active <> 0 Then ShowGrid = True

                                    If ShowGrid Then
                                        AxisHelper.DrawAxisPart(2, PL.Axis(3), PL.Meta, Gr)
                                    End If
                                End If

                                ' Extra lines are drawn with the grid, with mode 3 here and mode 5
                                ' in the Y grid item.
                                AxisHelper.DrawExtraLines(3, PL.Meta, PL.NumExtraLines, PL.ExtraLines, PL.ExtraLineAddEnds, PL.Axis(0), PL.Axis(2), Gr)

                            ' Item 10 fills against a two-point line whose ends are values derived
                            ' by SpecialFunctions from the X and Y axis minima and maxima; X and Y
                            ' get the same two values.
                            Case 10
                                If PL.Line45FillActive <> 0 Then
                                    ReDim StepX(2)
                                    ReDim StepY(2)

                                    StepX(1) = SpecialFunctions.CountCombinations(PL.Axis(2).Ref.Minimum, PL.Axis(0).Ref.Minimum)
                                    StepX(2) = SpecialFunctions.Add(PL.Axis(2).Ref.Maximum, PL.Axis(0).Ref.Maximum)

                                    StepY(1) = StepX(1)
                                    StepY(2) = StepX(2)

                                    ' FillFormat takes a clone of Line45Fill, fill and
                                    ' transparency types 0, and Line45FillTransparency.
                                    FillFormat.Fill = CType(PL.Line45Fill.Clone(), FillStructure)
                                    FillFormat.FillType = 0
                                    FillFormat.Transparency = PL.Line45FillTransparency
                                    FillFormat.TransparencyType = 0

                                    AxisHelper.FillToAxis(CType(PL.Line45FillDirection, AxisSide), 2, StepX, StepY, FillFormat, PL.Meta, Gr)

                                    If Worker.CancellationPending Then Return
                                End If

                            ' The Line45 line itself is drawn by its own item, independently of
                            ' the fill.
                            Case 21
                                If PL.Line45.Active <> 0 Then
                                    PlotRenderer3.DrawRegressionLine(PL.Line45, PL.Axis, PL.Meta, Gr)
                                End If

                            Case 8
                                If PL.Axis(0).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(PL.Axis(0), Gr, False)
                                If PL.Axis(1).Ref.Active <> 0 Then ChartRenderer2.DrawAxisLabels(PL.Axis(1), Gr, False)

                            Case 7
                                If PL.Axis(0).Line.Active = 1 Then
                                    AxisHelper.DrawAxisPart(7, PL.Axis(0), PL.Meta, Gr)
                                End If

                                If PL.Axis(1).Line.Active = 1 Then
                                    AxisHelper.DrawAxisPart(7, PL.Axis(1), PL.Meta, Gr)
                                End If

                            Case 9
                                ShowTicks = False
                                If PL.Axis(0).TickMajor.Active <> 0 Then ShowTicks = True
                                If PL.Axis(0).TickMinor.Active <> 0 Then ShowTicks = True

                                If ShowTicks Then
                                    AxisHelper.DrawAxisPart(9, PL.Axis(0), PL.Meta, Gr)
                                End If

                                ShowTicks = False
                                If PL.Axis(1).TickMajor.Active <> 0 Then ShowTicks = True
                                If PL.Axis(1).TickMinor.Active <> 0 Then ShowTicks = True

                                If ShowTicks Then
                                    AxisHelper.DrawAxisPart(9, PL.Axis(1), PL.Meta, Gr)
                                End If

                            Case 3
                                ShowGrid = False
                                If PL.Axis(0).GridMajor.Active <> 0 Then ShowGrid = True
                                If PL.Axis(0).GridMinor.Active <> 0 Then ShowGrid = True

                                If ShowGrid Then
                                    AxisHelper.DrawAxisPart(3, PL.Axis(0), PL.Meta, Gr)
                                End If

                                If Not ShowGrid Then
                                    If PL.Axis(1).GridMajor.Active <> 0 Then ShowGrid = True
                                    If PL.Axis(1).GridMinor.Active <> 0 Then ShowGrid = True

                                    If ShowGrid Then
                                        AxisHelper.DrawAxisPart(3, PL.Axis(1), PL.Meta, Gr)
                                    End If
                                End If

                                AxisHelper.DrawExtraLines(5, PL.Meta, PL.NumExtraLines, PL.ExtraLines, PL.ExtraLineAddEnds, PL.Axis(0), PL.Axis(2), Gr)

                            ' User lines and extra symbols are drawn only when there is at least
                            ' one of each.
                            Case 44
                                If PL.NumLines > 0 Then
                                    AxisHelper.DrawActiveLines(False, PL.NumLines, PL.Line, PL.Meta, PL.Axis(0), PL.Axis(2), Gr)
                                End If

                            Case 45
                                If PL.ExtraSymbols.NumRefs > 0 Then
                                    PlotRenderer3.DrawExtraScatterSymbols(PL, Gr)
                                End If

                            ' Item 37 draws the slot-0 points as symbols and data labels. With a
                            ' radius variable, Z maps linearly to a size percentage: for
                            ' RadiusPctMin 50, RadiusPctMax 150 and Z from 0 to 10, PctStep is 10
                            ' and PctInt 50, so Z = 5 gives 100. Equal Z extremes give every point
                            ' 100.
                            Case 37
                                If SPIn.ScatterParms.RadiusVar > 0 Then
                                    If PL.PD.ZMax - PL.PD.ZMin = 0.0 Then
                                        PctStep = 0.0
                                        PctInt = 100.0
                                    Else
                                        PctStep = (PL.Symbols.RadiusPctMax - PL.Symbols.RadiusPctMin) / (PL.PD.ZMax - PL.PD.ZMin)
                                        PctInt = PL.Symbols.RadiusPctMin - PctStep * PL.PD.ZMin
                                    End If
                                End If

                                If PL.Symbols.ShowSymbols = 1 Or PL.DataLabel.Active = 1 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        With Curves.Runs(0).Entries(Grp)
                                            For k = 1 To .LineCount
                                                ItsOK = True
                                                ' Points outside either axis's current range are
                                                ' skipped for both the symbol and the label.
                                                If Not GeometryMath.IsInRange(.LineBaselines(k), PL.Axis(3).Ref.Minimum, PL.Axis(3).Ref.Maximum) Then ItsOK = False
                                                If Not GeometryMath.IsInRange(.GlyphAdvances(k), PL.Axis(0).Ref.Minimum, PL.Axis(0).Ref.Maximum) Then ItsOK = False

                                                If ItsOK Then
                                                    ' LinearValue places each value through the axis
                                                    ' Intercept and Slope set before the paint loop.
                                                    XPix = CSng(ChartRenderer2.LinearValue(.LineBaselines(k), .LineBaselines(k), PL.Axis(2).Intercept, PL.Axis(2).Slope))
                                                    YPix = CSng(ChartRenderer2.LinearValue(.GlyphAdvances(k), .GlyphAdvances(k), PL.Axis(0).Intercept, PL.Axis(0).Slope))

                                                    ' Points with no Z value, and all points when there
                                                    ' is no radius variable, draw at size 100.
                                                    If SPIn.ScatterParms.RadiusVar > 0 Then
                                                        If .SpanWidths(k) <> -1.7E+308 Then
                                                            TheSize = CInt(.SpanWidths(k) * PctStep + PctInt)
                                                        Else
                                                            TheSize = 100
                                                        End If
                                                    Else
                                                        TheSize = 100
                                                    End If

                                                    If PL.Symbols.ShowSymbols = 1 Then
                                                        ' The symbol is formatted by SpanStarts, the point's
                                                        ' display group, so combined plots keep their
                                                        ' per-group symbols.
                                                        AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(.SpanStarts(k), PL.Symbols), XPix, YPix, TheSize, Gr)
                                                    End If

                                                    If PL.DataLabel.Active = 1 Then
                                                        ' DataLabel.Text is overwritten for each point with
                                                        ' that row's text.
                                                        PL.DataLabel.Text = .LineTexts(k)

                                                        ' The override options borrow the symbol's fill
                                                        ' colour, scale the font to the symbol, or both. The
                                                        ' changed DataLabel fields are saved first and
                                                        ' restored after each label, so the next point
                                                        ' starts from the user's settings.
                                                        If PL.DataLabelOverrideColor <> 0 Then
                                                            If PL.DataLabelOverrideSize <> 0 Then
                                                                SymbolOutline = AxisHelper.FormatSymbol(.SpanStarts(k), PL.Symbols)
                                                                SavedColor = PL.DataLabel.Color
                                                                SavedSize = PL.DataLabel.Font.Size

                                                                PL.DataLabel.Color = PlotRenderer3.GetFillColor(SymbolOutline.Fill).ToArgb()
                                                                ' The font scales by the symbol's PcntSize and the
                                                                ' point's size: PcntSize 80, TheSize 100 and font
                                                                ' size 10 give 8, and anything below 1 is raised to
                                                                ' 1.
                                                                PL.DataLabel.Font.Size = CInt(SymbolOutline.PcntSize / 100.0F * (TheSize / 100) * PL.DataLabel.Font.Size)
                                                                If PL.DataLabel.Font.Size < 1 Then PL.DataLabel.Font.Size = 1

                                                                AxisHelper.DrawDataLabel(XPix, YPix, PL.DataLabel, CType(PL.DataLabelPosition, _LabelPositionScatter), Gr)

                                                                PL.DataLabel.Color = SavedColor
                                                                PL.DataLabel.Font.Size = SavedSize
                                                            Else
                                                                SymbolOutline = AxisHelper.FormatSymbol(.SpanStarts(k), PL.Symbols)
                                                                SavedColor = PL.DataLabel.Color

                                                                PL.DataLabel.Color = PlotRenderer3.GetFillColor(SymbolOutline.Fill).ToArgb()

                                                                AxisHelper.DrawDataLabel(XPix, YPix, PL.DataLabel, CType(PL.DataLabelPosition, _LabelPositionScatter), Gr)

                                                                PL.DataLabel.Color = SavedColor
                                                            End If
                                                        ElseIf PL.DataLabelOverrideSize <> 0 Then
                                                            SymbolOutline = AxisHelper.FormatSymbol(.SpanStarts(k), PL.Symbols)
                                                            SavedSize = PL.DataLabel.Font.Size

                                                            PL.DataLabel.Font.Size = CInt(SymbolOutline.PcntSize / 100.0F * (TheSize / 100) * PL.DataLabel.Font.Size)
                                                            If PL.DataLabel.Font.Size < 1 Then PL.DataLabel.Font.Size = 1

                                                            AxisHelper.DrawDataLabel(XPix, YPix, PL.DataLabel, CType(PL.DataLabelPosition, _LabelPositionScatter), Gr)

                                                            PL.DataLabel.Font.Size = SavedSize
                                                        Else
                                                            AxisHelper.DrawDataLabel(XPix, YPix, PL.DataLabel, CType(PL.DataLabelPosition, _LabelPositionScatter), Gr)
                                                        End If
                                                    End If
                                                End If
                                            Next k
                                        End With
                                    Next Grp
                                End If

                            ' Item 50 draws a Y error bar for every slot-0 point whose low and
                            ' high ends differ; only the crossbars are checked against the axis
                            ' ranges.
                            Case 50
                                If PL.YErrBar.Active = 1 Then
                                    ' CrossBarHalf is GlobalSettings.UpdateTimeoutSeconds scaled
                                    ' by CrossbarPercentWidth; it is added to and subtracted from
                                    ' mapped positions, so it is in the same units as those
                                    ' positions.
                                    CrossBarHalf = CInt(GlobalSettings.UpdateTimeoutSeconds * (PL.YErrBar.CrossbarPercentWidth / 100.0))

                                    If PL.YErrBar.ShowErrorBars = 1 Then
                                        For Grp = 1 To PL.PD.NumGroupsCalc
                                            With Curves.Runs(0).Entries(Grp)
                                                For k = 1 To .LineCount
                                                    If .ClusterX(k) <> .ClusterY(k) Then

                                                        ' When the plot symbols are hidden but raw data
                                                        ' symbols are shown, the bar's line format also
                                                        ' takes RawDataSymbols into account.
                                                        If PL.Symbols.ShowSymbols = 0 And PL.RawDataSymbols.ShowSymbols = 1 Then
                                                            LineData = AxisHelper.ResolveLineFormat(.SpanStarts(k), PL.YErrBar.Line.Line, PL.RawDataSymbols, PL.Symbols)
                                                        Else
                                                            LineData = AxisHelper.ResolveLineFormat(.SpanStarts(k), PL.YErrBar.Line.Line, PL.Symbols)
                                                        End If

                                                        ' Direction 0 draws from the point's Y to the high
                                                        ' end, direction 1 from the low end to the point,
                                                        ' and direction 2 the whole span. In direction 2 an
                                                        ' end equal to -1.7E+308 is replaced by the point's
                                                        ' Y, and nothing is drawn when both ends are.
                                                        Select Case PL.YErrBar.Direction
                                                            Case 0
                                                                AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .LineBaselines(k), .GlyphAdvances(k), .ClusterY(k), LineData, PL.Meta, Gr)

                                                            Case 1
                                                                AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .LineBaselines(k), .ClusterX(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)

                                                            Case 2
                                                                If Not (.ClusterX(k) = -1.7E+308 And .ClusterY(k) = -1.7E+308) Then
                                                                    If .ClusterX(k) = -1.7E+308 Then
                                                                        AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .LineBaselines(k), .GlyphAdvances(k), .ClusterY(k), LineData, PL.Meta, Gr)
                                                                    ElseIf .ClusterY(k) = -1.7E+308 Then
                                                                        AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .LineBaselines(k), .ClusterX(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)
                                                                    Else
                                                                        AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .LineBaselines(k), .ClusterX(k), .ClusterY(k), LineData, PL.Meta, Gr)
                                                                    End If
                                                                End If
                                                        End Select

                                                        ' Crossbars are horizontal segments, twice
                                                        ' CrossBarHalf wide and centred on the point's
                                                        ' mapped X, drawn at each in-range end that the
                                                        ' direction uses.
                                                        If PL.YErrBar.ShowCrossBars = 1 Then
                                                            If GeometryMath.IsInRange(.LineBaselines(k), PL.Axis(3).Ref.Minimum, PL.Axis(3).Ref.Maximum) Then
                                                                XImgVal = CSng(ChartRenderer2.LinearValue(.LineBaselines(k), .LineBaselines(k), PL.Axis(2).Intercept, PL.Axis(2).Slope))

                                                                If PL.YErrBar.Direction = 2 Or PL.YErrBar.Direction = 0 Then
                                                                    If GeometryMath.IsInRange(.ClusterY(k), PL.Axis(0).Ref.Minimum, PL.Axis(0).Ref.Maximum) Then
                                                                        YImgVal = CSng(ChartRenderer2.LinearValue(.ClusterY(k), .ClusterY(k), PL.Axis(0).Intercept, PL.Axis(0).Slope))

                                                                        AxisHelper.DrawLineSegment(2, CInt(XImgVal - CrossBarHalf), CInt(YImgVal), CInt(XImgVal + CrossBarHalf), CInt(YImgVal), LineData, Gr)
                                                                    End If
                                                                End If

                                                                If PL.YErrBar.Direction = 2 Or PL.YErrBar.Direction = 1 Then
                                                                    If GeometryMath.IsInRange(.ClusterX(k), PL.Axis(0).Ref.Minimum, PL.Axis(0).Ref.Maximum) Then
                                                                        YImgVal = CSng(ChartRenderer2.LinearValue(.ClusterX(k), .ClusterX(k), PL.Axis(0).Intercept, PL.Axis(0).Slope))

                                                                        AxisHelper.DrawLineSegment(2, CInt(XImgVal - CrossBarHalf), CInt(YImgVal), CInt(XImgVal + CrossBarHalf), CInt(YImgVal), LineData, Gr)
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next k
                                            End With
                                        Next Grp
                                    End If
                                End If

                            ' Item 49 is the X counterpart: the bar runs at the point's Y from
                            ' SpanHeights (low) to ClusterWidths (high) under the same direction
                            ' rules, and its crossbars are vertical.
                            Case 49
                                If PL.XErrBar.Active = 1 Then
                                    CrossBarHalf = CInt(GlobalSettings.UpdateTimeoutSeconds * (PL.XErrBar.CrossbarPercentWidth / 100.0))

                                    If PL.XErrBar.ShowErrorBars = 1 Then
                                        For Grp = 1 To PL.PD.NumGroupsCalc
                                            With Curves.Runs(0).Entries(Grp)
                                                For k = 1 To .LineCount
                                                    If .SpanHeights(k) <> .ClusterWidths(k) Then

                                                        If PL.Symbols.ShowSymbols = 0 And PL.RawDataSymbols.ShowSymbols = 1 Then
                                                            LineData = AxisHelper.ResolveLineFormat(.SpanStarts(k), PL.XErrBar.Line.Line, PL.RawDataSymbols, PL.Symbols)
                                                        Else
                                                            LineData = AxisHelper.ResolveLineFormat(.SpanStarts(k), PL.XErrBar.Line.Line, PL.Symbols)
                                                        End If

                                                        Select Case PL.XErrBar.Direction
                                                            Case 0
                                                                AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .ClusterWidths(k), .GlyphAdvances(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)

                                                            Case 1
                                                                AxisHelper.DrawQuadraticCurve(.SpanHeights(k), .LineBaselines(k), .GlyphAdvances(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)

                                                            Case 2
                                                                If Not (.SpanHeights(k) = -1.7E+308 And .ClusterWidths(k) = -1.7E+308) Then
                                                                    If .SpanHeights(k) = -1.7E+308 Then
                                                                        AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .ClusterWidths(k), .GlyphAdvances(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)
                                                                    ElseIf .ClusterWidths(k) = -1.7E+308 Then
                                                                        AxisHelper.DrawQuadraticCurve(.SpanHeights(k), .LineBaselines(k), .GlyphAdvances(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)
                                                                    Else
                                                                        AxisHelper.DrawQuadraticCurve(.SpanHeights(k), .ClusterWidths(k), .GlyphAdvances(k), .GlyphAdvances(k), LineData, PL.Meta, Gr)
                                                                    End If
                                                                End If
                                                        End Select

                                                        If PL.XErrBar.ShowCrossBars = 1 Then
                                                            If GeometryMath.IsInRange(.GlyphAdvances(k), PL.Axis(0).Ref.Minimum, PL.Axis(0).Ref.Maximum) Then
                                                                YImgVal = CSng(ChartRenderer2.LinearValue(.GlyphAdvances(k), .GlyphAdvances(k), PL.Axis(0).Intercept, PL.Axis(0).Slope))

                                                                If PL.XErrBar.Direction = 2 Or PL.XErrBar.Direction = 0 Then
                                                                    If GeometryMath.IsInRange(.ClusterWidths(k), PL.Axis(3).Ref.Minimum, PL.Axis(3).Ref.Maximum) Then
                                                                        XImgVal = CSng(ChartRenderer2.LinearValue(.ClusterWidths(k), .ClusterWidths(k), PL.Axis(2).Intercept, PL.Axis(2).Slope))

                                                                        AxisHelper.DrawLineSegment(2, CInt(XImgVal), CInt(YImgVal - CrossBarHalf), CInt(XImgVal), CInt(YImgVal + CrossBarHalf), LineData, Gr)
                                                                    End If
                                                                End If

                                                                If PL.XErrBar.Direction = 2 Or PL.XErrBar.Direction = 1 Then
                                                                    If GeometryMath.IsInRange(.SpanHeights(k), PL.Axis(3).Ref.Minimum, PL.Axis(3).Ref.Maximum) Then
                                                                        XImgVal = CSng(ChartRenderer2.LinearValue(.SpanHeights(k), .SpanHeights(k), PL.Axis(2).Intercept, PL.Axis(2).Slope))

                                                                        AxisHelper.DrawLineSegment(2, CInt(XImgVal), CInt(YImgVal - CrossBarHalf), CInt(XImgVal), CInt(YImgVal + CrossBarHalf), LineData, Gr)
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                Next k
                                            End With
                                        Next Grp
                                    End If
                                End If

                            ' Per-point raw error bars are drawn only when raw data symbols are
                            ' shown and ScatterParms.PlotSubType is 31.
                            Case 51
                                If PL.YErrBar.Active = 1 Or PL.XErrBar.Active = 1 Then
                                    If PL.RawDataSymbols.ShowSymbols = 1 And SPIn.ScatterParms.PlotSubType = 31 Then
                                        DrawErrorBars(CType(SPIn.ScatterParms.ProcDataInputType, _ProcDataInputType), NumPts, PlotArray, PL, Gr)
                                    End If
                                End If

                            ' Items 24, 25 and 26 go to DrawPlotElements when any of the four
                            ' DataBar, DataLine or DataTick entries, respectively, is active; the
                            ' item code tells it which to draw.
                            Case 24
                                ShowBars = False
                                If PL.DataBar(0).Active <> 0 Then ShowBars = True
                                If PL.DataBar(1).Active <> 0 Then ShowBars = True
                                If PL.DataBar(2).Active <> 0 Then ShowBars = True
                                If PL.DataBar(3).Active <> 0 Then ShowBars = True

                                If ShowBars Then
                                    PlotRenderer3.DrawPlotElements(PaintItem, PlotArray, PL, Gr, Worker)
                                End If

                            Case 25
                                ShowBars = False
                                If PL.DataLine(0).Active <> 0 Then ShowBars = True
                                If PL.DataLine(1).Active <> 0 Then ShowBars = True
                                If PL.DataLine(2).Active <> 0 Then ShowBars = True
                                If PL.DataLine(3).Active <> 0 Then ShowBars = True

                                If ShowBars Then
                                    PlotRenderer3.DrawPlotElements(PaintItem, PlotArray, PL, Gr, Worker)
                                End If

                            Case 26
                                ShowBars = False
                                If PL.DataTick(0).Active <> 0 Then ShowBars = True
                                If PL.DataTick(1).Active <> 0 Then ShowBars = True
                                If PL.DataTick(2).Active <> 0 Then ShowBars = True
                                If PL.DataTick(3).Active <> 0 Then ShowBars = True

                                If ShowBars Then
                                    PlotRenderer3.DrawPlotElements(PaintItem, PlotArray, PL, Gr, Worker)
                                End If

                            ' Item 27 draws each residual as a segment at the point's X, from its
                            ' observed Y to the predicted Y stored at the same index k in the
                            ' ResidLine slot.
                            Case 27
                                If PL.ResidLine.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            With Curves.Runs(0).Entries(Grp)
                                                For k = 1 To .LineCount
                                                    LineData = AxisHelper.ResolveLineFormat(.SpanStarts(k), PL.ResidLine.Line, PL.Symbols)

                                                    AxisHelper.DrawQuadraticCurve(.LineBaselines(k), .LineBaselines(k), .GlyphAdvances(k),
                                                                                  Curves.Runs(PL.ResidLine.ID).Entries(Grp).GlyphAdvances(k), LineData, PL.Meta, Gr)
                                                Next k
                                            End With
                                        End If
                                    Next Grp
                                End If

                            ' Items 28 to 32 draw the RegLine, RobRegM, RobRegQ, LinRegXY and
                            ' OrthReg lines from each group's accumulator, and the item code
                            ' selects which one.
                            Case 28
                                If PL.RegLine.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        AxisHelper.DrawScatterRegressionLines(28, Grp, Accum(Grp), PL, Gr)
                                    Next Grp
                                End If

                            ' Item 12 fills between each fitted line and the axis. The line is
                            ' evaluated at the X axis minimum and maximum: intercept 1 and slope 2
                            ' over 0 to 10 give the points (0, 1) and (10, 21).
                            Case 12
                                If PL.RegFill.Active <> 0 Then
                                    ReDim StepX(2)
                                    ReDim StepY(2)

                                    StepX(1) = PL.Axis(2).Ref.Minimum
                                    StepX(2) = PL.Axis(2).Ref.Maximum

                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            StepY(1) = Accum(Grp).PageWidth + Accum(Grp).PageHeight * StepX(1)
                                            StepY(2) = Accum(Grp).PageWidth + Accum(Grp).PageHeight * StepX(2)

                                            AxisHelper.FillToAxis(CType(PL.RegFill.FillDirection, AxisSide), 2, StepX, StepY,
                                                                      AxisHelper.SelectFillFormat(Grp, PL.RegFill, PL.RegLine.Line, PL.Symbols), PL.Meta, Gr)
                                        End If
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 29
                                If PL.RobRegM.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        AxisHelper.DrawScatterRegressionLines(29, Grp, Accum(Grp), PL, Gr)
                                    Next Grp
                                End If

                            Case 30
                                If PL.RobRegQ.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        AxisHelper.DrawScatterRegressionLines(30, Grp, Accum(Grp), PL, Gr)
                                    Next Grp
                                End If

                            Case 31
                                If PL.LinRegXY.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        AxisHelper.DrawScatterRegressionLines(31, Grp, Accum(Grp), PL, Gr)
                                    Next Grp
                                End If

                            Case 32
                                If PL.OrthReg.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        AxisHelper.DrawScatterRegressionLines(32, Grp, Accum(Grp), PL, Gr)
                                    Next Grp
                                End If

                            ' The interval items draw the two limit curves of each group that has
                            ' at least two points; the matching fill items fill between the same
                            ' two arrays.
                            Case 35
                                If PL.CLInd.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.CLInd.ID).Level
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            With Curves.Runs(PL.CLInd.ID).Entries(Grp)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.CLInd.Line, PL.Symbols), PL.Meta, Gr)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(Grp, PL.CLInd.Line, PL.Symbols), PL.Meta, Gr)
                                            End With
                                        End If
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            ' The fill reads the slot shared with CLInd, with its fill format
                            ' chosen from CLIndFill, CLInd's line and the group.
                            Case 15
                                If PL.CLIndFill.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.CLIndFill.ID).Level
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            With Curves.Runs(PL.CLIndFill.ID).Entries(Grp)
                                                AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets,
                                                                    AxisHelper.SelectFillFormat(Grp, PL.CLIndFill, PL.CLInd.Line, PL.Symbols), PL.Meta, Gr)
                                            End With
                                        End If
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            ' Mean-interval lines and fill follow the same pattern, reading the
                            ' CLMean slot.
                            Case 33
                                If PL.CLMean.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.CLMean.ID).Level
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            With Curves.Runs(PL.CLMean.ID).Entries(Grp)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.CLMean.Line, PL.Symbols), PL.Meta, Gr)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(Grp, PL.CLMean.Line, PL.Symbols), PL.Meta, Gr)
                                            End With
                                        End If
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 13
                                If PL.CLMeanFill.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.CLMeanFill.ID).Level
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            With Curves.Runs(PL.CLMeanFill.ID).Entries(Grp)
                                                AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets,
                                                                    AxisHelper.SelectFillFormat(Grp, PL.CLMeanFill, PL.CLMean.Line, PL.Symbols), PL.Meta, Gr)
                                            End With
                                        End If
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            ' Confidence-band lines and fill follow the same pattern, reading the
                            ' ConBand slot.
                            Case 34
                                If PL.ConBand.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.ConBand.ID).Level
                                        If Accum(Grp).ColumnCount >= 2 Then
                                            With Curves.Runs(PL.ConBand.ID).Entries(Grp)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.ConBand.Line, PL.Symbols), PL.Meta, Gr)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphOffsets, AxisHelper.ResolveLineFormat(Grp, PL.ConBand.Line, PL.Symbols), PL.Meta, Gr)
                                            End With
                                        End If
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 14
                                If PL.ConBandFill.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.ConBandFill.ID).Level
                                        With Curves.Runs(PL.ConBandFill.ID).Entries(Grp)
                                            AxisHelper.FillBetweenCurves(.LineCount, .LineBaselines, .GlyphAdvances, .GlyphOffsets,
                                                                AxisHelper.SelectFillFormat(Grp, PL.ConBandFill, PL.ConBand.Line, PL.Symbols), PL.Meta, Gr)
                                        End With
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            ' Ellipse outlines are drawn only for accumulators marked IsDirty,
                            ' while the ellipse fill (item 16) needs only two points.
                            Case 36
                                If PL.ProbEllipse.Active <> 0 Then
                                    With Curves.Runs(PL.ProbEllipse.ID)
                                        For Grp = 1 To .Level
                                            If Accum(Grp).ColumnCount >= 2 And Accum(Grp).IsDirty Then
                                                AxisHelper.DrawSpline(1, .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                      AxisHelper.ResolveLineFormat(Grp, PL.ProbEllipse.Line, PL.Symbols), PL.Meta, Gr)
                                            End If
                                        Next Grp
                                    End With

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 16
                                If PL.ProbEllipseFill.Active <> 0 Then
                                    With Curves.Runs(PL.ProbEllipse.ID)
                                        For Grp = 1 To .Level
                                            If Accum(Grp).ColumnCount >= 2 Then
                                                AxisHelper.DrawPolygonSet(.Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                       AxisHelper.SelectFillFormat(Grp, PL.ProbEllipseFill, PL.ProbEllipse.Line, PL.Symbols), PL.Meta, Gr)
                                            End If
                                        Next Grp
                                    End With

                                    If Worker.CancellationPending Then Return
                                End If

                            ' Mean lines need at least one point in the group; DrawAxisSegmentLine
                            ' gets 0 with Axis(2) for the vertical line and 1 with Axis(0) for the
                            ' horizontal one.
                            Case 38
                                If PL.MeanLineVert.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        If Accum(Grp).ColumnCount > 0 Then
                                            AxisHelper.DrawAxisSegmentLine(0, Grp, Accum(Grp), PL.MeanLineVert, PL.Meta, PL.Axis(2), PL.Symbols, Gr)
                                        End If
                                    Next Grp
                                End If

                            Case 39
                                If PL.MeanLineHort.Active <> 0 Then
                                    For Grp = 1 To PL.PD.NumGroupsCalc
                                        If Accum(Grp).ColumnCount > 0 Then
                                            AxisHelper.DrawAxisSegmentLine(1, Grp, Accum(Grp), PL.MeanLineHort, PL.Meta, PL.Axis(0), PL.Symbols, Gr)
                                        End If
                                    Next Grp
                                End If

                            ' Smoother items draw each group's computed curve; an entry emptied by
                            ' a fitting error has LineCount 0.
                            Case 40
                                If PL.Poly.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.Poly.ID).Level
                                        With Curves.Runs(PL.Poly.ID).Entries(Grp)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.Poly.Line, PL.Symbols), PL.Meta, Gr)
                                        End With
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            ' Smoother fills read the line's slot and fill toward the side given
                            ' by their FillDirection.
                            Case 17
                                If PL.PolyFill.Active <> 0 Then
                                    With Curves.Runs(PL.Poly.ID)
                                        For Grp = 1 To .Level
                                            AxisHelper.FillToAxis(CType(PL.PolyFill.FillDirection, AxisSide), .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                      AxisHelper.SelectFillFormat(Grp, PL.PolyFill, PL.Poly.Line, PL.Symbols), PL.Meta, Gr)
                                        Next Grp
                                    End With

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 41
                                If PL.Loess.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.Loess.ID).Level
                                        With Curves.Runs(PL.Loess.ID).Entries(Grp)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.Loess.Line, PL.Symbols), PL.Meta, Gr)
                                        End With
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 18
                                If PL.LoessFill.Active <> 0 Then
                                    With Curves.Runs(PL.Loess.ID)
                                        For Grp = 1 To .Level
                                            AxisHelper.FillToAxis(CType(PL.LoessFill.FillDirection, AxisSide), .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                      AxisHelper.SelectFillFormat(Grp, PL.LoessFill, PL.Loess.Line, PL.Symbols), PL.Meta, Gr)
                                        Next Grp
                                    End With

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 42
                                If PL.MedSmooth.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.MedSmooth.ID).Level
                                        With Curves.Runs(PL.MedSmooth.ID).Entries(Grp)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.MedSmooth.Line, PL.Symbols), PL.Meta, Gr)
                                        End With
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 19
                                If PL.MedSmoothFill.Active <> 0 Then
                                    With Curves.Runs(PL.MedSmooth.ID)
                                        For Grp = 1 To .Level
                                            AxisHelper.FillToAxis(CType(PL.MedSmoothFill.FillDirection, AxisSide), .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                      AxisHelper.SelectFillFormat(Grp, PL.MedSmoothFill, PL.MedSmooth.Line, PL.Symbols), PL.Meta, Gr)
                                        Next Grp
                                    End With

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 43
                                If PL.Spline.Active <> 0 Then
                                    For Grp = 1 To Curves.Runs(PL.Spline.ID).Level
                                        With Curves.Runs(PL.Spline.ID).Entries(Grp)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.Spline.Line, PL.Symbols), PL.Meta, Gr)
                                        End With
                                    Next Grp

                                    If Worker.CancellationPending Then Return
                                End If

                            Case 20
                                If PL.SplineFill.Active <> 0 Then
                                    With Curves.Runs(PL.Spline.ID)
                                        For Grp = 1 To .Level
                                            AxisHelper.FillToAxis(CType(PL.SplineFill.FillDirection, AxisSide), .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                      AxisHelper.SelectFillFormat(Grp, PL.SplineFill, PL.Spline.Line, PL.Symbols), PL.Meta, Gr)
                                        Next Grp
                                    End With

                                    If Worker.CancellationPending Then Return
                                End If

                            ' With subjects, the connecting line is drawn once per group and
                            ' subject, through that subject's points in the connection order
                            ' chosen earlier; subjects with fewer than two points in the group are
                            ' skipped.
                            Case 23
                                If PL.ConnLine.Active <> 0 Then
                                    If HasSubjects Then
                                        For Grp = 1 To Curves.Runs(PL.ConnLine.ID).Level
                                            For Subj = 1 To NumSubjects
                                                NumDum = 0
                                                ' XDum and YDum are sized for the whole group and
                                                ' reallocated for each subject; NumDum says how many
                                                ' entries were filled.
                                                DumSize = Curves.Runs(PL.ConnLine.ID).Entries(Grp).LineCount
                                                ReDim XDum(DumSize)
                                                ReDim YDum(DumSize)

                                                For k = 1 To Curves.Runs(PL.ConnLine.ID).Entries(Grp).LineCount
                                                    With Curves.Runs(PL.ConnLine.ID).Entries(Grp)
                                                        If .LineEnds(k) = Subjects(Subj) Then
                                                            NumDum += 1
                                                            XDum(NumDum) = .LineBaselines(k)
                                                            YDum(NumDum) = .GlyphAdvances(k)
                                                        End If
                                                    End With
                                                Next k

                                                If NumDum > 1 Then
                                                    AxisHelper.DrawSpline(1, NumDum, XDum, YDum, AxisHelper.ResolveLineFormat(Grp, PL.ConnLine.Line, PL.Symbols), PL.Meta, Gr)
                                                End If
                                            Next Subj
                                        Next Grp
                                    ElseIf PL.PlotSubType = _PlotSubType.BoxCoxLambda Then
                                        ' For the BoxCoxLambda sub-type, only group 1's connecting
                                        ' line is drawn.
                                        With Curves.Runs(PL.ConnLine.ID).Entries(1)
                                            AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(1, PL.ConnLine.Line, PL.Symbols), PL.Meta, Gr)
                                        End With
                                    Else
                                        For Grp = 1 To Curves.Runs(PL.ConnLine.ID).Level
                                            With Curves.Runs(PL.ConnLine.ID).Entries(Grp)
                                                AxisHelper.DrawSpline(1, .LineCount, .LineBaselines, .GlyphAdvances, AxisHelper.ResolveLineFormat(Grp, PL.ConnLine.Line, PL.Symbols), PL.Meta, Gr)
                                            End With
                                        Next Grp
                                    End If

                                    If Worker.CancellationPending Then Return
                                End If

                            ' The connecting fill uses the same per-subject selection as the line,
                            ' filling toward ConnFill.FillDirection.
                            Case 11
                                If PL.ConnFill.Active <> 0 Then
                                    If HasSubjects Then
                                        For Grp = 1 To Curves.Runs(PL.ConnLine.ID).Level
                                            For Subj = 1 To NumSubjects
                                                NumDum = 0
                                                DumSize = Curves.Runs(PL.ConnLine.ID).Entries(Grp).LineCount
                                                ReDim XDum(DumSize)
                                                ReDim YDum(DumSize)

                                                For k = 1 To Curves.Runs(PL.ConnLine.ID).Entries(Grp).LineCount
                                                    With Curves.Runs(PL.ConnLine.ID).Entries(Grp)
                                                        If .LineEnds(k) = Subjects(Subj) Then
                                                            NumDum += 1
                                                            XDum(NumDum) = .LineBaselines(k)
                                                            YDum(NumDum) = .GlyphAdvances(k)
                                                        End If
                                                    End With
                                                Next k

                                                If NumDum > 1 Then
                                                    AxisHelper.FillToAxis(CType(PL.ConnFill.FillDirection, AxisSide), NumDum, XDum, YDum,
                                                                              AxisHelper.SelectFillFormat(Grp, PL.ConnFill, PL.ConnLine.Line, PL.Symbols), PL.Meta, Gr)
                                                End If
                                            Next Subj
                                        Next Grp
                                    Else
                                        With Curves.Runs(PL.ConnLine.ID)
                                            If PL.PlotSubType = _PlotSubType.BoxCoxLambda Then
                                                ' For BoxCoxLambda the fill covers groups 1 and 2.
                                                For Grp = 1 To 2
                                                    AxisHelper.FillToAxis(CType(PL.ConnFill.FillDirection, AxisSide), .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                              AxisHelper.SelectFillFormat(Grp, PL.ConnFill, PL.ConnLine.Line, PL.Symbols), PL.Meta, Gr)
                                                Next Grp
                                            Else
                                                For Grp = 1 To .Level
                                                    AxisHelper.FillToAxis(CType(PL.ConnFill.FillDirection, AxisSide), .Entries(Grp).LineCount, .Entries(Grp).LineBaselines, .Entries(Grp).GlyphAdvances,
                                                                              AxisHelper.SelectFillFormat(Grp, PL.ConnFill, PL.ConnLine.Line, PL.Symbols), PL.Meta, Gr)
                                                Next Grp
                                            End If
                                        End With
                                    End If

                                    If Worker.CancellationPending Then Return
                                End If

                            ' The Sun item goes to DrawPlotElements only when PL.Sun is active.
                            Case 22
                                If PL.Sun.Active <> 0 Then
                                    PlotRenderer3.DrawPlotElements(PaintItem, PlotArray, PL, Gr, Worker)
                                End If

                            ' Item 0 draws the four titles placed along the X axis span and the
                            ' four placed along the Y axis span.
                            Case 0
                                PlotRenderer3.DrawTextLineOffset(PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.iPlot(0), PL.Meta.iPlot(1), PL.Meta.Title1(2), 2, PL.Labs.Title1(2), Gr)
                                PlotRenderer3.DrawTextLineOffset(PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.iPlot(0), PL.Meta.iPlot(1), PL.Meta.Title2(2), 2, PL.Labs.Title2(2), Gr)
                                PlotRenderer3.DrawTextLineOffset(PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.iPlot(0), PL.Meta.iPlot(1), PL.Meta.Title1(3), 3, PL.Labs.Title1(3), Gr)
                                PlotRenderer3.DrawTextLineOffset(PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.iPlot(0), PL.Meta.iPlot(1), PL.Meta.Title2(3), 3, PL.Labs.Title2(3), Gr)

                                PlotRenderer3.DrawTextLine(PL.Meta.Title1(0), PL.Meta.AxisLoc(2), PL.Meta.AxisLoc(3), 0, PL.Labs.Title1(0), Gr)
                                PlotRenderer3.DrawTextLine(PL.Meta.Title2(0), PL.Meta.AxisLoc(2), PL.Meta.AxisLoc(3), 0, PL.Labs.Title2(0), Gr)
                                PlotRenderer3.DrawTextLine(PL.Meta.Title1(1), PL.Meta.AxisLoc(2), PL.Meta.AxisLoc(3), 1, PL.Labs.Title1(1), Gr)
                                PlotRenderer3.DrawTextLine(PL.Meta.Title2(1), PL.Meta.AxisLoc(2), PL.Meta.AxisLoc(3), 1, PL.Labs.Title2(1), Gr)

                            ' Item 1 draws the four axis labels at their Meta label positions.
                            Case 1
                                PlotRenderer3.DrawTextLineOffset(PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.AxisLabelLoc(2), 2, PL.Axis(2).Label, Gr)
                                PlotRenderer3.DrawTextLineOffset(PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.AxisLoc(0), PL.Meta.AxisLoc(1), PL.Meta.AxisLabelLoc(3), 3, PL.Axis(3).Label, Gr)

                                PlotRenderer3.DrawTextLine(PL.Meta.AxisLabelLoc(0), PL.Meta.AxisLoc(2), PL.Meta.AxisLoc(3), 0, PL.Axis(0).Label, Gr)
                                PlotRenderer3.DrawTextLine(PL.Meta.AxisLabelLoc(1), PL.Meta.AxisLoc(2), PL.Meta.AxisLoc(3), 1, PL.Axis(1).Label, Gr)

                            ' Item 46 draws every comment, placed against Axis(0) and Axis(3).
                            Case 46
                                For k = 1 To PL.Labs.NumComments
                                    AxisHelper.DrawComment(False, PL.Labs.Comments(k), PL.Axis(0), PL.Axis(3), PL.Meta, Gr)
                                Next k

                        End Select

                    Next Step1

                End Using
            End Using

        End Sub

    End Module

End Namespace
