' Draws a probability plot into a metafile. Each group's valid Y values get a plotting position
' from their running count within the group. That position is turned into an X coordinate by the
' chosen distribution's transform, and the result is stored in a point array that the later
' drawing steps share. The single routine runs in stages: axis and distribution setup, point
' computation and data limits, optional fit text, template filling of labels, measuring and
' legend/frame layout, pixel slope/intercept mapping, and finally drawing each part in the order
' held in Prob.Order. Axes 2 and 3 carry the probability scale and axes 0 and 1 the data scale,
' and label text filled before drawing is restored at the end even when a cancellation jumps
' there.
Namespace Reporting
Partial Module AxisLabelRenderer

    ''' <summary>
    ''' Prob receives the computed points, limits and layout, and the drawing goes to the metafile
    ''' named in ProbIn.SPL.MetaFileName, which gets a temporary name when empty.
    ''' ProbIn.XYData(...).X is overwritten with the transformed coordinate for each valid row.
    ''' Worker is polled between stages so a cancellation request stops work early.
    ''' </summary>
    Public Sub RenderProbPlot(ByRef ProbIn As ProbPlotInType, ByRef Prob As ProbPlotType, ByRef Worker As System.ComponentModel.BackgroundWorker)

        'Draw plot


        Prob.Meta.InitializeAxes((Prob.PlotData.Orientation))


        Call Prob.PlotData.AllocateArrays()


        Dim LabelCt As Integer
        Dim XLoc As Integer
        Dim LeftEdge, RightEdge, Bottom, Top As Integer
        Dim i, Order, j As Integer
        Dim RefCount() As Integer
        Dim ProbCoordinate As Double
        Dim RefNum As Integer
        Dim Callers() As Integer
        Dim NumColumns As Integer
        Dim GroupDenom() As Double
        Dim ct As Integer
        Dim OrderCount As Integer
        Dim OrderIndex() As Integer
        ' LastStart and LastCount are filled by BuildPlotData for the probability tick lists and
        ' read again later by ComputeAxisRange and MeasureReferenceLabels for axes 2 and 3, so
        ' those calls must stay after BuildPlotData.
        Dim LastStart, LastCount As LegendStructures.MetaRefNumbersType
        Dim Percent As Double
        Dim ShapeParm As Double
        Dim OutOfRange As Boolean
        Dim LastRow, PlotRow As Integer
        Dim MinYscale, MaxYscale As Double
        Dim MaxPlot, MinPlot As Double
        Dim PlotXMax, PlotXMin As Double
        ' Holds, per group number starting at 1, the count of rows whose Y reads as valid; it sets
        ' each group's denominator for the plotting positions.
        Dim XYCount() As Object
        Dim LastCoord, CurCoord As Double
        Dim YCoord As Double
        Dim XValue As Double
        Dim PlotXY() As LegendStructures.PlotArrayType
        Dim GoodData As Boolean
        Dim Response As String
        ' ZP is filled by ComputeProbPlotData and read only for the fit text written into the
        ' labels.
        Dim ZP() As LegendStructures.GroupAccumulator
        Dim ZP2 As LegendStructures.GroupCounter


#Region "Initialization code"

        If PathHelper.IsEmptyName(ProbIn.SPL.MetaFileName) Then PathHelper.AssignTempFileName(ProbIn.SPL.MetaFileName)
        Prob.MFName = ProbIn.SPL.MetaFileName

        ' Sentinels chosen so the first Z value replaces both; they stay at these extremes when
        ' RadiusVar is not positive, because Z is then never read.
        Prob.PlotData.ZMin = 1.0E+308 : Prob.PlotData.ZMax = -1.0E+308

        Prob.PlotData.RadiusVar = ProbIn.SPL.RadiusVar

        ' A failed metafile creation exits before any label text is filled, so nothing needs
        ' restoring; leaving either Using block disposes the graphics and metafile.
        Using CurMF As System.Drawing.Imaging.Metafile = PlotFormFactory.CreateMetafile(Prob.MFName)
            If IsNothing(CurMF) Then Exit Sub
            Using GR2 As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(CurMF)

                With GR2
                    .SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                    .TextRenderingHint = GlobalSettings.ResultPrecision
                End With

                ' Both probability axes get the same distribution and a probability scale of 1, so
                ' they share one transform and one tick layout.
                Prob.Axis(2).ProbScale = 1
                Prob.Axis(2).ProbDistribution = Prob.ProbParams.Distribution
                Prob.Axis(3).ProbScale = 1
                Prob.Axis(3).ProbDistribution = Prob.ProbParams.Distribution

                ' Distribution 5 uses the shape parameter as given, while 6 halves it before the
                ' log-gamma is taken; with ShapeParm 4, case 5 gives shape 4 and case 6 gives
                ' shape 2. Both fall back to 1 (0.5 for case 6) when ShapeParm has no value, and
                ' other distributions leave Shape untouched.
                Select Case Prob.ProbParams.Distribution
                    Case 5
                        Prob.ProbParams.Shape = SpecialFunctions.NumberOrDefault(Prob.ProbParams.ShapeParm, 1)
                        Prob.ProbParams.LogGammaShape = SpecialFunctions.LogGamma(Prob.ProbParams.Shape)
                        Prob.Axis(2).ProbShape = Prob.ProbParams.Shape
                        Prob.Axis(2).ProbLogGamma = Prob.ProbParams.LogGammaShape
                        Prob.Axis(3).ProbShape = Prob.ProbParams.Shape
                        Prob.Axis(3).ProbLogGamma = Prob.ProbParams.LogGammaShape
                    Case 6

                        Prob.ProbParams.Shape = SpecialFunctions.NumberOrDefault(Prob.ProbParams.ShapeParm, 1) / 2
                        Prob.ProbParams.LogGammaShape = SpecialFunctions.LogGamma(Prob.ProbParams.Shape)
                        Prob.Axis(2).ProbShape = Prob.ProbParams.Shape
                        Prob.Axis(2).ProbLogGamma = Prob.ProbParams.LogGammaShape
                        Prob.Axis(3).ProbShape = Prob.ProbParams.Shape
                        Prob.Axis(3).ProbLogGamma = Prob.ProbParams.LogGammaShape

                End Select


                ' generate major and minor tick lists for prob axes
                Call BuildPlotData(Prob.Axis(2).Ref.MajorList, Prob.Axis(2).Ref.MinorType, Prob.Axis(2).Ref.MinorCountIn, Prob.Axis(2).Ref.MinorList, (Prob.ProbParams.Distribution), Prob.ProbParams.Shape, LastStart, LastCount, Prob.Axis(2).Ref.ExtendMinorTicks)

                Call AxisHelper.ApplyAxisLabels(Prob.Axis, ProbIn.SPL.Labels)

                'map prob axis info
                Call PlotFormFactory.SyncOppositeAxes(Prob.Axis(2), Prob.Axis(0))
                ' Axis 2 is paired with data axis 0 and axis 3 with data axis 1 before the
                ' probability axes are initialized.
                Call PlotFormFactory.SyncOppositeAxes(Prob.Axis(3), Prob.Axis(1))
                Call InitializeAxis(2, Prob.Axis(2))
                Call InitializeAxis(3, Prob.Axis(3))

                'set up stuff for prob axes
                Prob.Axis(2).IsProbPlot = 1
                Prob.Axis(3).IsProbPlot = 1
                Call AxisScaling.LoadAxisParams(0, Prob.Axis(0))
                Call AxisScaling.LoadAxisParams(1, Prob.Axis(1))

                Prob.PlotData.NumGroups = ProbIn.SPL.NumGroups

                ' Only the first NumColumns groups get legend text here, capped by
                ' DefaultStartIndex.
                NumColumns = SpecialFunctions.MinOf(GlobalSettings.DefaultStartIndex, Prob.PlotData.NumGroups)

                For i = 1 To NumColumns

                    Prob.Symbols.Group(i).Text = ProbIn.SPL.GroupName(i)
                    ' When groups outnumber the cap, the last labelled group gets an extra string
                    ' appended to its name.
                    If Prob.PlotData.NumGroups > GlobalSettings.DefaultStartIndex AndAlso i = GlobalSettings.DefaultStartIndex Then Prob.Symbols.Group(i).Text = Prob.Symbols.Group(i).Text & StringTable.ReadString(393449)
                Next i



                ct = 0
                ' Sized for every input row with index 0 unused; the array is trimmed to the
                ' valid-point count once the loop ends.
                ReDim PlotXY(ProbIn.SPL.NumRows)


                ' The Y axis scale setting is passed to every Y read, so the counting pass and the
                ' plotting pass accept exactly the same rows.
                XLoc = Prob.Axis(0).Scale
                MinPlot = Prob.Axis(0).Ref.MinPlot : MaxPlot = Prob.Axis(0).Ref.MaxPlot

                PlotXMin = 1.0E+308 : PlotXMax = -1.0E+308
                ' LastCoord tracks the smallest valid Y and YCoord the largest; both start
                ' inverted so the first valid value replaces them.
                LastCoord = 1.0E+308 : YCoord = -1.0E+308

                ReDim XYCount(Prob.PlotData.NumGroups)
                ' First pass only counts valid rows per group, because every plotting position
                ' needs its group's total before any point is placed.
                For LastRow = 1 To ProbIn.SPL.NumRows
                    Call PlotRenderer3.TryReadValue(ProbIn.XYData(LastRow).Y, XLoc, CurCoord, GoodData)
                    If GoodData Then XYCount(ProbIn.XYData(LastRow).Group) += 1
                Next LastRow



                ' Percent bounds start inverted (min 100, max 0) so the first computed percent
                ' replaces both.
                MinYscale = 100 : MaxYscale = 0
                ReDim RefCount(Prob.PlotData.NumGroups)
                ReDim Callers(Prob.PlotData.NumGroups)
                ReDim GroupDenom(Prob.PlotData.NumGroups)

                ' Despite its name, ShapeParm here is the plotting-position offset a, read from
                ' Prcntc with 0.33333333 as the fallback.
                ShapeParm = SpecialFunctions.NumberOrDefault(Prob.ProbParams.Prcntc, 0.33333333)

                For i = 1 To Prob.PlotData.NumGroups
                    ' Denominator is n + 1 - 2a; with n = 5 and a = 1/3 it is 5.333. A value at or
                    ' below zero, e.g. n = 0 with a = 0.6 giving -0.2, is forced to 1 so the
                    ' division below cannot flip sign or divide by zero.
                    GroupDenom(i) = (XYCount(i) + 1 - (2 * ShapeParm))
                    If GroupDenom(i) <= 0 Then GroupDenom(i) = 1
                    Callers(i) = 0
                Next i

                For PlotRow = 1 To ProbIn.SPL.NumRows
                    ' Callers(i) counts the valid rows of group i seen so far, so the k-th valid
                    ' row of a group in input order gets position k.
                    i = ProbIn.XYData(PlotRow).Group
                    Call PlotRenderer3.TryReadValue(ProbIn.XYData(PlotRow).Y, XLoc, CurCoord, GoodData)
                    If GoodData Then
                        Callers(i) += 1
                        ' Position (k - a) / (n + 1 - 2a); with n = 5 and a = 1/3, k = 1 gives
                        ' 0.125 and k = 5 gives 0.875, i.e. 12.5 and 87.5 percent.
                        ProbCoordinate = (Callers(i) - ShapeParm) / GroupDenom(i)
                        Percent = ProbCoordinate * 100

                        ' The probability is converted to an X coordinate by the distribution
                        ' transform with the current shape and written back into the input row.
                        ProbIn.XYData(PlotRow).X = DistributionFunctions.ApplyDistributionTransform(Prob.ProbParams.Distribution, ProbCoordinate, Prob.ProbParams.Shape)
                        XValue = CDbl(ProbIn.XYData(PlotRow).X)

                    End If

                    ' XValue and Percent still hold the previous row's values when this row is
                    ' invalid, which is why storing is guarded by the same GoodData test.
                    If GoodData Then
                        ct += 1

                        With PlotXY(ct)
                            .Row = ProbIn.XYData(PlotRow).Row
                            .Text = ProbIn.XYData(PlotRow).Text
                            .X = XValue
                            .Y = CurCoord

                            ' Z is copied and the Z range tracked only when a radius variable is
                            ' set, so ZMin and ZMax describe only stored points.
                            If ProbIn.SPL.RadiusVar > 0 Then
                                .Z = ProbIn.XYData(PlotRow).Z

                                If .Z > Prob.PlotData.ZMax Then Prob.PlotData.ZMax = CDbl(.Z)
                                If .Z < Prob.PlotData.ZMin Then Prob.PlotData.ZMin = CDbl(.Z)
                            End If
                            .Group = i




                            ' Percent bounds later set the visible probability range, while the X
                            ' bounds become the probability axes' data limits.
                            If Percent > MaxYscale Then MaxYscale = Percent
                            If Percent < MinYscale Then MinYscale = Percent


                            If XValue > PlotXMax Then PlotXMax = XValue
                            If XValue < PlotXMin Then PlotXMin = XValue


                            If CurCoord > YCoord Then YCoord = CurCoord
                            If CurCoord < LastCoord Then LastCoord = CurCoord


                        End With


                    End If

                Next PlotRow

                ' In this single-line If, every colon-separated assignment depends on ct = 0. With
                ' no valid points it falls back to a 1 to 99 percent range and one-unit X and Y
                ' spans starting at the last values held, so the axes still get a non-empty range.
                If ct = 0 Then MinYscale = 1 : MaxYscale = 99 : PlotXMin = XValue : PlotXMax = XValue + 1 : LastCoord = CurCoord : YCoord = CurCoord + 1


                ' determine limits

                Prob.Axis(2).Ref.DataMax = PlotXMax
                ' Probability axes take the transformed X limits; data axes take the raw Y limits.
                Prob.Axis(2).Ref.DataMin = PlotXMin
                Prob.Axis(3).Ref.DataMax = PlotXMax
                Prob.Axis(3).Ref.DataMin = PlotXMin
                Prob.Axis(0).Ref.DataMax = YCoord
                Prob.Axis(0).Ref.DataMin = LastCoord
                Prob.Axis(1).Ref.DataMax = YCoord
                Prob.Axis(1).Ref.DataMin = LastCoord

                ' No label template has been filled yet, so a cancellation can simply leave the
                ' routine here.
                If Worker.CancellationPending Then Exit Sub

                ' Drops the unused slots so PlotXY holds exactly PointCount points at indices 1 to
                ' ct.
                ReDim Preserve PlotXY(ct)

                ' Axis 3's line and reference settings drive ShowAxis(0) and (1), while axis 0's
                ' drive ShowAxis(3) and (2).
                AxisScaling.SetAxisSideFlags(Prob.Axis(3).Line.Active, Prob.Axis(3).Ref.Active, Prob.Meta.ShowAxis(0), Prob.Meta.ShowAxis(1))
                AxisScaling.SetAxisSideFlags(Prob.Axis(0).Line.Active, Prob.Axis(0).Ref.Active, Prob.Meta.ShowAxis(3), Prob.Meta.ShowAxis(2))


                Prob.PlotData.PointCount = ct

                ' LogScale records the probability axis scale under the X index and the data axis
                ' scale under the Y index.
                Prob.PlotData.LogScale(Prob.PlotData.IndexX) = Prob.Axis(2).Scale

                Prob.PlotData.LogScale(Prob.PlotData.IndexY) = Prob.Axis(0).Scale

                ' The probability axes are ranged from the percent bounds, not from the
                ' transformed X limits, while the data axes are ranged from the Y limits.
                SetNiceDataRange(Prob.Axis(2), Prob.Axis(3), MinYscale, MaxYscale)

                PlotFormFactory.ApplyAxisScale(Prob.Axis(0), Prob.Axis(1), LastCoord, YCoord, False)

#End Region

                ' Init type 1 skips building the model footer and any fit text.
                If ProbIn.SPL.GraphicsInitType <> 1 Then


                    ' The distribution label is set to the same model text as the footer.
                    ProbIn.SPL.Labels.FooterLabel = PlotRenderer2.BuildGridLabel((Prob.ProbParams.Distribution), Prob.ProbParams.Shape) ' Format probplot model
                    ProbIn.SPL.Labels.Distribution = ProbIn.SPL.Labels.FooterLabel


                    ' The fit runs only when some axis, label or legend text is flagged as needing
                    ' it; ZP starts with one element before ComputeProbPlotData fills it.
                    If PlotFormFactory.HasFlaggedText(Prob.Axis, Prob.Labs, Prob.Legend) Then
                        ReDim ZP(0)


                        ComputeProbPlotData(PlotXY, Prob, True, ZP, ZP2, Worker)


                        ' post fit


                        With ProbIn.SPL.Labels

                            ' Fit results from ZP are formatted with format strings from the
                            ' string table into the R, A and B labels.
                            .LabelR = ListSamples.FormatNumberValue(ZP(i).TabStopWidth, StringTable.ReadString(561684))
                            .LabelA = ListSamples.FormatNumberValue(ZP(i).PageWidth, StringTable.ReadString(181898))
                            .LabelB = ListSamples.FormatNumberValue(ZP(i).PageHeight, StringTable.ReadString(181898))
                            ' The sign of the PageHeight coefficient only selects which connector
                            ' string is used, and its magnitude is printed through Abs, so the
                            ' sign never appears twice.
                            .Model = .LabelY & StringTable.ReadString(566560) & .LabelA & If(ZP(i).PageHeight < 0, StringTable.ReadString(1753), StringTable.ReadString(293499)) & ListSamples.FormatNumberValue(System.Math.Abs(ZP(i).PageHeight), StringTable.ReadString(181898)) & StringTable.ReadString(559263) & .FooterLabel & StringTable.ReadString(570526)
                            .LabelM = .Model

                        End With

                    End If


                End If

                'get lables ready
                Call PlotRenderer3.FillTemplateText(Prob.Axis(2).Label, ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Axis(3).Label, ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Axis(0).Label, ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Axis(1).Label, ProbIn.SPL)


                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title1(2), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title2(2), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title1(3), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title2(3), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title1(0), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title2(0), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title1(1), ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Labs.Title2(1), ProbIn.SPL)

                For LabelCt = 1 To Prob.Labs.NumComments
                    Call PlotRenderer3.FillTemplateText(Prob.Labs.Comments(LabelCt), ProbIn.SPL)
                Next LabelCt
                Call PlotRenderer3.FillTemplateText(Prob.Legend.Label, ProbIn.SPL)
                Call PlotRenderer3.FillTemplateText(Prob.Legend.Label2, ProbIn.SPL)


                ' From here on labels hold filled template text, so cancellation jumps to
                ' RestoreLabels instead of exiting. That jump leaves both Using blocks, which
                ' disposes them, and then restores every filled label.
                If Worker.CancellationPending Then GoTo RestoreLabels

                ' Data axes use PlotRenderer3's range routine; probability axes use the tick-list
                ' range built from LastStart and LastCount.
                Call PlotRenderer3.ComputeAxisRange(Prob.Axis(0))
                Call PlotRenderer3.ComputeAxisRange(Prob.Axis(1))

                Call ComputeAxisRange(LastStart, LastCount, Prob.Axis(2))

                Call ComputeAxisRange(LastStart, LastCount, Prob.Axis(3))


                ' ReDim without Preserve discards old values; both arrays hold two entries
                ' addressed through XAxisIndex and YAxisIndex.
                ReDim Prob.Meta.Max(1), Prob.Meta.Min(1)

                'set up retrieval & meta values for scroll meta line routines
                Prob.Meta.Max(Prob.Meta.XAxisIndex) = Prob.Axis(2).Ref.Maximum
                Prob.Meta.Min(Prob.Meta.XAxisIndex) = Prob.Axis(2).Ref.Minimum
                Prob.Meta.Max(Prob.Meta.YAxisIndex) = Prob.Axis(0).Ref.Maximum
                Prob.Meta.Min(Prob.Meta.YAxisIndex) = Prob.Axis(0).Ref.Minimum


                Response = ""

                ' Labels are measured before the legend and frame layout, which need their sizes.
                Call ForestPlotRenderer.MeasureAxisLabels(Prob.Axis(0), GR2, 0)
                Call ForestPlotRenderer.MeasureAxisLabels(Prob.Axis(1), GR2, 0)


                MeasureReferenceLabels(Prob.Axis(3), LastStart, GR2)
                MeasureReferenceLabels(Prob.Axis(2), LastStart, GR2)

                'handle extra lines
                PlotFormFactory.BuildExtraLines(Prob.NumExtraLines, Prob.ExtraLines, Prob.ExtraLineAddEnds, Prob.GridLine1(0), Prob.GridLine2(0), Prob.GridLine1(1), Prob.GridLine2(1))


                ' The flag is reused here to mean that the legend has entries besides group
                ' labels. It is set when any fit or connecting line is active with its legend text
                ' shown, or when RefNum counts visible lines or symbols.
                OutOfRange = False
                If CBool(Prob.RegLine.Active And Prob.Legend.TextLabels(1).Show) Then OutOfRange = True
                If CBool(Prob.ResidLine.Active And Prob.Legend.TextLabels(2).Show) Then OutOfRange = True
                If CBool(Prob.ConfLineIndicator.Active And Prob.Legend.TextLabels(3).Show) Then OutOfRange = True
                If CBool(Prob.ConnLine.Active And Prob.Legend.TextLabels(4).Show) Then OutOfRange = True
                'check for extra symbols that are off scale
                RefNum = 0
                ' RefNum starts at zero and is accumulated by both calls.
                Call LegendLayout.CountVisibleLines(RefNum, Prob.NumLines, Prob.Legend, Prob.ExtraLines, Prob.Line)
                Call LegendLayout.ValidateSymbolRefs(RefNum, Prob.Legend, Prob.ExtraSymbols)

                If RefNum > 0 Then OutOfRange = True

                ' Without independent plots, every labelled group is shown before legend
                ' visibility is updated with the flag above.
                If ProbIn.SPL.IndPlots = 0 Then

                    For i = 1 To NumColumns
                        Prob.Legend.GroupLabels(i).ShowGroup = True
                    Next i

                    Call LegendLayout.UpdateGroupLegendVisibility((Prob.PlotData.NumGroups), OutOfRange, Prob.Legend)

                End If

                'size up legend
                Call LegendLayout.LayoutLegendTitles(1, Prob.Legend, GR2)
                ' The first pass runs before Entry is resized; the array is then rebuilt from the
                ' NumEntries left by that pass plus ten spare slots, and the second pass fills it.
                ' Since ReDim here has no Preserve, earlier entries are discarded.
                Call DrawLegendEntries(1, Prob, GR2)

                ReDim Prob.Legend.Entry(Prob.Legend.NumEntries + 10)

                Call DrawLegendEntries(2, Prob, GR2)

                ' The legend is fitted against the data area size before the frame layout sets the
                ' Meta positions used below.
                Call LegendLayout.FitLegendLayout(Prob.PlotData.DataWidth, Prob.PlotData.DataHeight, Prob.Legend)

                If Worker.CancellationPending Then GoTo RestoreLabels

                Call LayoutPlotFrame(Prob, GR2)

                If Prob.PlotData.ShowBackgroundFill Then Call AxisHelper.FillRectangle(Prob.PlotData.BackgroundTransparency, Prob.PlotData.BackgroundFill, 0, Prob.Meta.RightEdge, 0, Prob.Meta.Bottom, GR2)
                'draw the background frame
                If Prob.PlotData.ShowBackgroundFrame Then Call AxisHelper.DrawBoxOutline(Prob.PlotData.BackgroundFrame, 0, Prob.Meta.RightEdge, 0, Prob.Meta.Bottom, GR2)

                ' Interior bounds push each axis location outward by its extension; with
                ' AxisLoc(0) = 100 and iExtend(0) = 5, LeftEdge is 95. Bottom comes from
                ' AxisLoc(3) and Top from AxisLoc(2).
                LeftEdge = Prob.Meta.AxisLoc(0) - Prob.Meta.iExtend(0)
                RightEdge = Prob.Meta.AxisLoc(1) + Prob.Meta.iExtend(1)
                Bottom = Prob.Meta.AxisLoc(3) + Prob.Meta.iExtend(2)
                Top = Prob.Meta.AxisLoc(2) - Prob.Meta.iExtend(3)

                If Prob.PlotData.ShowInteriorFill Then Call AxisHelper.FillRectangle(Prob.PlotData.InteriorTransparency, Prob.PlotData.InteriorFill, LeftEdge, RightEdge, Top, Bottom, GR2)

                ' Maps the Y range between Meta.Min and Meta.Max onto the span between AxisLoc(3)
                ' and AxisLoc(2); an unset location counts as 0.
                Call ChartRenderer2.ComputeSlopeIntercept(Prob.Meta.Min(Prob.Meta.YAxisIndex), Prob.Meta.Max(Prob.Meta.YAxisIndex), SpecialFunctions.NumberOrDefault(Prob.Meta.AxisLoc(3), 0), SpecialFunctions.NumberOrDefault(Prob.Meta.AxisLoc(2), 0), Prob.Meta.Intercept(Prob.Meta.YAxisIndex), Prob.Meta.Slope(Prob.Meta.YAxisIndex))

                Call ChartRenderer2.ComputeSlopeIntercept(Prob.Meta.Min(Prob.Meta.XAxisIndex), Prob.Meta.Max(Prob.Meta.XAxisIndex), SpecialFunctions.NumberOrDefault(Prob.Meta.AxisLoc(0), 0), SpecialFunctions.NumberOrDefault(Prob.Meta.AxisLoc(1), 0), Prob.Meta.Intercept(Prob.Meta.XAxisIndex), Prob.Meta.Slope(Prob.Meta.XAxisIndex))
                ' Both probability axes share the X mapping and both data axes share the Y
                ' mapping, so drawing code can work from any axis of a pair.
                Prob.Axis(3).Intercept = Prob.Meta.Intercept(Prob.Meta.XAxisIndex) : Prob.Axis(3).Slope = Prob.Meta.Slope(Prob.Meta.XAxisIndex)
                Prob.Axis(2).Intercept = Prob.Meta.Intercept(Prob.Meta.XAxisIndex) : Prob.Axis(2).Slope = Prob.Meta.Slope(Prob.Meta.XAxisIndex)
                Prob.Axis(0).Intercept = Prob.Meta.Intercept(Prob.Meta.YAxisIndex) : Prob.Axis(0).Slope = Prob.Meta.Slope(Prob.Meta.YAxisIndex)
                Prob.Axis(1).Intercept = Prob.Meta.Intercept(Prob.Meta.YAxisIndex) : Prob.Axis(1).Slope = Prob.Meta.Slope(Prob.Meta.YAxisIndex)


                If Worker.CancellationPending Then GoTo RestoreLabels

                ' All four axes get the code -1 part before the ordered loop begins.
                Call AxisHelper.DrawAxisPart(-1, Prob.Axis(0), Prob.Meta, GR2)
                Call AxisHelper.DrawAxisPart(-1, Prob.Axis(1), Prob.Meta, GR2)


                Call AxisHelper.DrawAxisPart(-1, Prob.Axis(2), Prob.Meta, GR2)
                Call AxisHelper.DrawAxisPart(-1, Prob.Axis(3), Prob.Meta, GR2)

                ' OrderIndex turns each Prob.Order entry into a part code for the Select below;
                ' parts later in the order paint over earlier ones.
                Call PlotFormFactory.FillIndexTable(0, OrderCount, OrderIndex)
                For LabelCt = 0 To Prob.NumOrder
                    ' Cancellation is checked before each part so a long drawing stops between
                    ' parts.
                    If Worker.CancellationPending Then GoTo RestoreLabels
                    Order = OrderIndex(Prob.Order(LabelCt))

                    Select Case Order

                        Case 18
                            If Prob.Legend.ShowLegend Then Call DrawLegend(Prob, GR2)

                        Case 17


                            OutOfRange = False
                            ' Any nonzero sum of Active values counts as active, so one active
                            ' vertical or horizontal border is enough to draw borders.
                            If CBool(Prob.BorderDotVert.Active + Prob.BorderBoxVert.Active + Prob.BorderHistoVert.Active + Prob.BorderDTraceVert.Active) Then OutOfRange = True
                            If CBool(Prob.BorderDotHort.Active + Prob.BorderBoxHort.Active + Prob.BorderHistoHort.Active + Prob.BorderDTraceHort.Active) Then OutOfRange = True
                            If OutOfRange Then RenderBorders(Prob, PlotXY, GR2)

                        Case 5

                            If Prob.Axis(2).Ref.Active Then DrawAxisLabels(Prob.Axis(2), GR2)
                            If Prob.Axis(3).Ref.Active Then DrawAxisLabels(Prob.Axis(3), GR2)

                        Case 4

                            If Prob.Axis(2).Line.Active = 1 Then AxisHelper.DrawAxisPart(4, Prob.Axis(2), Prob.Meta, GR2)
                            If Prob.Axis(3).Line.Active = 1 Then AxisHelper.DrawAxisPart(4, Prob.Axis(3), Prob.Meta, GR2)


                        Case 6


                            OutOfRange = False
                            If Prob.Axis(2).TickMajor.Active Then OutOfRange = True
                            If Prob.Axis(2).TickMinor.Active Then OutOfRange = True
                            If OutOfRange Then AxisHelper.DrawAxisPart(6, Prob.Axis(2), Prob.Meta, GR2)
                            OutOfRange = False
                            If Prob.Axis(3).TickMajor.Active Then OutOfRange = True
                            If Prob.Axis(3).TickMinor.Active Then OutOfRange = True
                            If OutOfRange Then AxisHelper.DrawAxisPart(6, Prob.Axis(3), Prob.Meta, GR2)


                        ' Axis 3 grids are considered only when axis 2 has neither grid active, so
                        ' at most one probability axis draws grid lines here.
                        Case 2


                            OutOfRange = False
                            If Prob.Axis(2).GridMajor.Active Then OutOfRange = True
                            If Prob.Axis(2).GridMinor.Active Then OutOfRange = True
                            If OutOfRange Then AxisHelper.DrawAxisPart(2, Prob.Axis(2), Prob.Meta, GR2)
                            If Not OutOfRange Then
                                If Prob.Axis(3).GridMajor.Active Then OutOfRange = True
                                If Prob.Axis(3).GridMinor.Active Then OutOfRange = True
                                If OutOfRange Then AxisHelper.DrawAxisPart(2, Prob.Axis(3), Prob.Meta, GR2)
                            End If


                            ' Extra lines are drawn with code 3 in this grid stage, using axis 0
                            ' and axis 2 for placement.
                            DrawExtraLines(3, (Prob.Meta), Prob.NumExtraLines, Prob.ExtraLines, Prob.ExtraLineAddEnds, Prob.Axis(0), Prob.Axis(2), Prob.Symbols, GR2)


                        Case 8


                            If Prob.Axis(0).Ref.Active Then ChartRenderer2.DrawAxisLabels(Prob.Axis(0), GR2, False)
                            If Prob.Axis(1).Ref.Active Then ChartRenderer2.DrawAxisLabels(Prob.Axis(1), GR2, False)


                        Case 7

                            If Prob.Axis(0).Line.Active = 1 Then AxisHelper.DrawAxisPart(7, Prob.Axis(0), Prob.Meta, GR2)
                            If Prob.Axis(1).Line.Active = 1 Then AxisHelper.DrawAxisPart(7, Prob.Axis(1), Prob.Meta, GR2)


                        Case 9


                            OutOfRange = False
                            If Prob.Axis(0).TickMajor.Active Then OutOfRange = True
                            If Prob.Axis(0).TickMinor.Active Then OutOfRange = True
                            If OutOfRange Then AxisHelper.DrawAxisPart(9, Prob.Axis(0), Prob.Meta, GR2)

                            OutOfRange = False
                            If Prob.Axis(1).TickMajor.Active Then OutOfRange = True
                            If Prob.Axis(1).TickMinor.Active Then OutOfRange = True
                            If OutOfRange Then AxisHelper.DrawAxisPart(9, Prob.Axis(1), Prob.Meta, GR2)


                        Case 3


                            OutOfRange = False
                            If Prob.Axis(0).GridMajor.Active Then OutOfRange = True
                            If Prob.Axis(0).GridMinor.Active Then OutOfRange = True
                            If OutOfRange Then AxisHelper.DrawAxisPart(3, Prob.Axis(0), Prob.Meta, GR2)
                            If Not OutOfRange Then
                                If Prob.Axis(1).GridMajor.Active Then OutOfRange = True
                                If Prob.Axis(1).GridMinor.Active Then OutOfRange = True
                                If OutOfRange Then AxisHelper.DrawAxisPart(3, Prob.Axis(1), Prob.Meta, GR2)
                            End If

                            'draw lines for any refs
                            AxisHelper.DrawExtraLines(5, Prob.Meta, Prob.NumExtraLines, Prob.ExtraLines, Prob.ExtraLineAddEnds, Prob.Axis(0), Prob.Axis(2), GR2)

                        Case 14
                            If Prob.NumLines > 0 Then Call DrawActiveLines((Prob.NumLines), Prob.Line, Prob.Meta, Prob.Axis(0), Prob.Axis(2), GR2)

                        Case 15
                            If Prob.ExtraSymbols.NumRefs > 0 Then Call DrawExtraSymbols(Prob, GR2)

                        Case 13
                            ' Points and the residual, regression and confidence lines all go
                            ' through DrawPoints, which receives the part code to choose what it
                            ' draws from PlotXY.
                            If Prob.Symbols.ShowSymbols = 1 Then Call DrawPoints((Order), PlotXY, Prob, GR2, Worker)


                        Case 10
                            If Prob.ResidLine.Active Then Call DrawPoints((Order), PlotXY, Prob, GR2, Worker)

                        Case 11

                            If Prob.RegLine.Active Then Call DrawPoints((Order), PlotXY, Prob, GR2, Worker)

                        Case 12
                            If Prob.ConfLineIndicator.Active Then Call DrawPoints((Order), PlotXY, Prob, GR2, Worker)

                        Case 0

                            ' Titles on sides 2 and 3 are placed within the axis 0 to 1 span and
                            ' the iPlot bounds; those on sides 0 and 1 are placed along the axis 2
                            ' to 3 span.
                            Call PlotRenderer3.DrawTextLineOffset(Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.iPlot(0), Prob.Meta.iPlot(1), Prob.Meta.Title1(2), 2, Prob.Labs.Title1(2), GR2)
                            Call PlotRenderer3.DrawTextLineOffset(Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.iPlot(0), Prob.Meta.iPlot(1), Prob.Meta.Title2(2), 2, Prob.Labs.Title2(2), GR2)
                            Call PlotRenderer3.DrawTextLineOffset(Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.iPlot(0), Prob.Meta.iPlot(1), Prob.Meta.Title1(3), 3, Prob.Labs.Title1(3), GR2)
                            Call PlotRenderer3.DrawTextLineOffset(Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.iPlot(0), Prob.Meta.iPlot(1), Prob.Meta.Title2(3), 3, Prob.Labs.Title2(3), GR2)

                            Call PlotRenderer3.DrawTextLine(Prob.Meta.Title1(0), Prob.Meta.AxisLoc(2), Prob.Meta.AxisLoc(3), 0, Prob.Labs.Title1(0), GR2)
                            Call PlotRenderer3.DrawTextLine(Prob.Meta.Title2(0), Prob.Meta.AxisLoc(2), Prob.Meta.AxisLoc(3), 0, Prob.Labs.Title2(0), GR2)
                            Call PlotRenderer3.DrawTextLine(Prob.Meta.Title1(1), Prob.Meta.AxisLoc(2), Prob.Meta.AxisLoc(3), 1, Prob.Labs.Title1(1), GR2)
                            Call PlotRenderer3.DrawTextLine(Prob.Meta.Title2(1), Prob.Meta.AxisLoc(2), Prob.Meta.AxisLoc(3), 1, Prob.Labs.Title2(1), GR2)

                        Case 1

                            ' Axis labels are placed along the same spans as the titles, but
                            ' bounded by the axis locations rather than iPlot.
                            Call PlotRenderer3.DrawTextLineOffset(Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.AxisLabelLoc(2), 2, Prob.Axis(2).Label, GR2)
                            Call PlotRenderer3.DrawTextLineOffset(Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.AxisLoc(0), Prob.Meta.AxisLoc(1), Prob.Meta.AxisLabelLoc(3), 3, Prob.Axis(3).Label, GR2)

                            Call PlotRenderer3.DrawTextLine(Prob.Meta.AxisLabelLoc(0), Prob.Meta.AxisLoc(2), Prob.Meta.AxisLoc(3), 0, Prob.Axis(0).Label, GR2)
                            Call PlotRenderer3.DrawTextLine(Prob.Meta.AxisLabelLoc(1), Prob.Meta.AxisLoc(2), Prob.Meta.AxisLoc(3), 1, Prob.Axis(1).Label, GR2)


                        Case 16

                            For j = 1 To Prob.Labs.NumComments
                                ' Each comment is placed using axis 0, axis 3, the distribution
                                ' and its shape.
                                Call DrawLocationText(Prob.Labs.Comments(j), Prob.Axis(0), Prob.Axis(3), Prob.Meta, 1, (Prob.ProbParams.Distribution), (Prob.ProbParams.Shape), GR2)
                            Next


                    End Select
                Next LabelCt

            End Using
        End Using

' Reached after normal drawing and by every cancellation jump after template filling; by then both
' Using blocks have been left.
RestoreLabels:
        ' Every label filled before drawing is restored here; a new filled label needs a matching
        ' restore or its filled text would remain.
        Call PlotRenderer3.RestoreTextLine(Prob.Axis(2).Label)
        Call PlotRenderer3.RestoreTextLine(Prob.Axis(3).Label)
        Call PlotRenderer3.RestoreTextLine(Prob.Axis(0).Label)
        Call PlotRenderer3.RestoreTextLine(Prob.Axis(1).Label)


        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title1(2))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title2(2))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title1(3))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title2(3))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title1(0))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title2(0))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title1(1))
        Call PlotRenderer3.RestoreTextLine(Prob.Labs.Title2(1))

        ' Uses the same NumComments bound as the filling loop so each filled comment is restored
        ' once.
        For LabelCt = 1 To Prob.Labs.NumComments
            Call PlotRenderer3.RestoreTextLine(Prob.Labs.Comments(LabelCt))
        Next LabelCt
        Call PlotRenderer3.RestoreTextLine(Prob.Legend.Label)
        Call PlotRenderer3.RestoreTextLine(Prob.Legend.Label2)


    End Sub

End Module
End Namespace
