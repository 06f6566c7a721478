' Draws the contents of a probability or scatter plot (regression lines, confidence bands,
' residual lines, point symbols and data labels) and the tick labels of an axis, and prepares the
' inputs for a probability-plot render. DrawPoints first has ComputeProbPlotData fill one fit
' record per group, then draws regression lines through DrawRegressionLine, then either draws
' confidence bands and stops or walks the points. Between stages it checks the BackgroundWorker
' for a pending cancellation and returns early if one is found. DrawAxisLabels places one label
' per major tick using positions already stored on the axis. StartProbPlot copies its inputs and
' passes them, with a new worker, to RenderProbPlot.
Imports ZENDEZO.Enums
Imports System.ComponentModel
Imports System.Math
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module AxisLabelRenderer


    '============ DrawPoints ================================

    Public Sub DrawPoints(ByVal iType As Integer, ByVal XYData() As PlotArrayType, ByVal ProbPlot As ProbPlotType, ByRef g As Graphics, ByRef w As BackgroundWorker)
        Dim i As Integer
        Dim iMinX As Integer
        Dim iMaxX As Integer
        Dim iMinY As Integer
        Dim iMaxY As Integer
        Dim XMax As Double
        Dim YMax As Double
        Dim XMin As Double
        Dim YMin As Double
        Dim X As Double
        Dim Y As Double
        Dim GX As Single
        Dim GY As Single
        Dim PX As Integer
        Dim PY As Integer
        Dim PR As Integer
        Dim YVal As Double
        Dim DEnds As Double
        Dim BegVal As Double
        Dim PcntNewSize As Integer
        Dim PctFSize As Integer
        Dim TempC As Integer
        Dim TempS As Integer
        Dim Xstart As Integer
        Dim Xend As Integer
        Dim Ystart As Integer
        Dim Yend As Integer
        Dim ISym As SymbolStructure
        Dim k As Integer
        Dim j As Integer
        Dim grp As Integer
        Dim N As Integer
        Dim NumGroups As Integer

        ' Groups are numbered from 1. A count below 1 is raised to 1 so the per-group loops still
        ' run once, which matches the mapping of group 0 to group 1 in the point loop.
        NumGroups = ProbPlot.PlotData.NumGroups
        N = ProbPlot.PlotData.PointCount
        If NumGroups < 1 Then NumGroups = 1

        ' The array starts with only index 0, but later code reads it by group from 1 to
        ' NumGroups. ComputeProbPlotData must therefore leave it with at least NumGroups + 1
        ' entries.
        Dim RegParms(0) As GroupAccumulator
        Dim lPlotReg As Boolean
        lPlotReg = False
        ' The fit is needed only when the plot type matches an active feature: 11 for the
        ' regression line, 10 for residuals, 12 for confidence bands. For example, type 10 with
        ' residuals on sets the flag even when the regression line is off. The regression lines
        ' themselves are then skipped by the RegLine check inside the loop.
        If ProbPlot.RegLine.Active <> 0 And (iType = 11) Then lPlotReg = True
        If ProbPlot.ResidLine.Active <> 0 And (iType = 10) Then lPlotReg = True
        If ProbPlot.ConfLineIndicator.Active <> 0 And (iType = 12) Then lPlotReg = True


        Dim SS As GroupCounter
        ' Fills RegParms per group. The code below reads PageWidth as the intercept and PageHeight
        ' as the slope of the fit, as in PageWidth + PageHeight * X.
        ComputeProbPlotData(XYData, ProbPlot, lPlotReg, RegParms, SS, w)

        '   Draw the regression lines
        If lPlotReg Then
            For grp = 1 To NumGroups
                If ProbPlot.RegLine.Active <> 0 Then
                    DrawRegressionLine(grp, g, RegParms(grp), ProbPlot)
                End If
            Next
        End If

        ' Cancellation is checked between drawing stages, so a cancelled render stops before
        ' starting the next, more costly stage.
        If w.CancellationPending Then Exit Sub
        '   Draw a line connecting CLI for all X.
        If ProbPlot.ConfLineIndicator.Active <> 0 And (iType = 12) Then
            For grp = 1 To NumGroups
                DrawConfidenceBand(1, grp, RegParms(grp), g, ProbPlot)
            Next
            Exit Sub
        End If
        If w.CancellationPending Then Exit Sub


        '   If scatter plot, find min and max of X and Y
        XMin = PlotFormFactory.UnscaleValue(ProbPlot.Axis(0).Ref.Minimum, ProbPlot.Axis(0).Scale, ProbPlot.Axis(0).LogBaseId)
        YMin = PlotFormFactory.UnscaleValue(ProbPlot.Axis(2).Ref.Minimum, ProbPlot.Axis(2).Scale, ProbPlot.Axis(2).LogBaseId)
        XMax = PlotFormFactory.UnscaleValue(ProbPlot.Axis(0).Ref.Maximum, ProbPlot.Axis(0).Scale, ProbPlot.Axis(0).LogBaseId)
        YMax = PlotFormFactory.UnscaleValue(ProbPlot.Axis(2).Ref.Maximum, ProbPlot.Axis(2).Scale, ProbPlot.Axis(2).LogBaseId)

        'Convert data coordinates to pixel coordinates
        Xstart = ChartRenderer2.LinearValue(XMin, XMin, ProbPlot.Axis(0).Intercept, ProbPlot.Axis(0).Slope)
        Xend = ChartRenderer2.LinearValue(XMax, XMax, ProbPlot.Axis(0).Intercept, ProbPlot.Axis(0).Slope)
        Ystart = ChartRenderer2.LinearValue(YMin, YMin, ProbPlot.Axis(2).Intercept, ProbPlot.Axis(2).Slope)
        Yend = ChartRenderer2.LinearValue(YMax, YMax, ProbPlot.Axis(2).Intercept, ProbPlot.Axis(2).Slope)

        If w.CancellationPending Then Exit Sub

        'Calculate the beginning and end (Min and Max) of each axis.
        iMinX = Ystart - ProbPlot.Meta.iExtend(0)
        iMaxX = Yend + ProbPlot.Meta.iExtend(1)
        iMaxY = Xend - ProbPlot.Meta.iExtend(3)
        iMinY = Xstart + ProbPlot.Meta.iExtend(2)

        ' XYData is read from index 1 up to the point count, so index 0 is not drawn.
        For k = 1 To N

            ' Polling the worker only on every thousandth point keeps the loop cheap. With 2500
            ' points, the checks fall at points 1000 and 2000.
            If k Mod 1000 = 0 Then
                If w.CancellationPending Then Exit Sub
            End If

            ' A point's X is interpreted with axis 2 and its Y with axis 0. This is the same
            ' pairing DrawRegressionLine uses for its X range (axis 2) and Y limits (axis 0).
            X = PlotFormFactory.UnscaleValue(XYData(k).X, ProbPlot.Axis(2).Scale, ProbPlot.Axis(2).LogBaseId)
            Y = PlotFormFactory.UnscaleValue(XYData(k).Y, ProbPlot.Axis(0).Scale, ProbPlot.Axis(0).LogBaseId)


            ' The sign of the group is ignored and group 0 is drawn as group 1. For example, group
            ' -3 uses the style of group 3.
            grp = Abs(XYData(k).Group)
            If grp = 0 Then grp = 1


            ' A value of -1.7E+308 in either coordinate marks a missing value, and such a point is
            ' skipped entirely.
            If X <> -1.7E+308 And Y <> -1.7E+308 Then


                GX = ChartRenderer2.LinearValue(X, X, ProbPlot.Axis(2).Intercept, ProbPlot.Axis(2).Slope)
                GY = ChartRenderer2.LinearValue(Y, Y, ProbPlot.Axis(0).Intercept, ProbPlot.Axis(0).Slope)


                ' Assigning the Single pixel values to Integer rounds them to the nearest whole
                ' pixel.
                PX = GX
                PY = GY

                '   Draw residual line if specified
                If iType = 10 Then
                    If ProbPlot.ResidLine.Active <> 0 Then

                        ' Setting the group on the residual line lets the line drawing pick the
                        ' style of that point's group.
                        ProbPlot.ResidLine.Line.Grp = grp
                        ' This is the fitted value at the point's X. For example, intercept 2 and
                        ' slope 0.5 at X = 10 give 7; with an axis maximum of 6 it is clamped to 6
                        ' before being converted to a pixel row.
                        YVal = RegParms(grp).PageWidth + RegParms(grp).PageHeight * X

                        If YVal > ProbPlot.Axis(0).Ref.Maximum Then YVal = ProbPlot.Axis(0).Ref.Maximum
                        If YVal < ProbPlot.Axis(0).Ref.Minimum Then YVal = ProbPlot.Axis(0).Ref.Minimum
                        PR = YVal * ProbPlot.Meta.Slope(ProbPlot.Meta.YAxisIndex) + ProbPlot.Meta.Intercept(ProbPlot.Meta.YAxisIndex)

                        ' A residual is drawn only for points whose Y lies inside the axis 0
                        ' range. It runs vertically from the point to the fitted pixel row PR in
                        ' the same column PX.
                        If Y >= ProbPlot.Axis(0).Ref.Minimum And Y <= ProbPlot.Axis(0).Ref.Maximum Then
                            AxisHelper.DrawDirectedLine(_LineDirection.Diagonal, PX, PY, PX, PR, grp, ProbPlot.ResidLine.Line, ProbPlot.Symbols, g)
                        End If
                    End If
                End If

                ' Type 13 is the scatter case, the only one that draws symbols and data labels.
                If iType = 13 Then
                    If ProbPlot.Symbols.ShowSymbols = 1 Then
                        '   Adjust size of symbols for ZVar
                        If ProbPlot.PlotData.RadiusVar > 0 Then
                            ' Symbol size maps Z linearly onto the range from RadiusPctMin to
                            ' RadiusPctMax. For example, Z from 0 to 10 with percentages from 50
                            ' to 150 gives DEnds = 10 and BegVal = 50, so Z = 4 draws at 90%. When
                            ' all Z are equal, DEnds = 0 and BegVal = 100, so every point is drawn
                            ' at 100%.
                            If ProbPlot.PlotData.ZMax - ProbPlot.PlotData.ZMin = 0 Then
                                DEnds = 0
                                BegVal = 100
                            Else
                                DEnds = (ProbPlot.Symbols.RadiusPctMax - ProbPlot.Symbols.RadiusPctMin) / (ProbPlot.PlotData.ZMax - ProbPlot.PlotData.ZMin)
                                BegVal = ProbPlot.Symbols.RadiusPctMin - DEnds * ProbPlot.PlotData.ZMin
                            End If
                        End If

                        'only plot points that are within our X range.
                        If Y >= ProbPlot.Axis(0).Ref.Minimum And Y <= ProbPlot.Axis(0).Ref.Maximum Then

                            PcntNewSize = 100
                            If ProbPlot.PlotData.RadiusVar > 0 Then 'z is set for varying the size of the point.
                                ' A missing Z falls back to full size. The Double result is
                                ' rounded into the Integer percentage.
                                If XYData(k).Z <> -1.7E+308 Then PcntNewSize = XYData(k).Z * DEnds + BegVal Else PcntNewSize = 100
                            Else
                                PcntNewSize = 100
                            End If

                            AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(grp, ProbPlot.Symbols), GX, GY, PcntNewSize, g)
                        End If
                    End If


                    '   Add the data label.
                    If ProbPlot.DataLabel.Active = 1 Then
                        PctFSize = 100

                        ' The label shows the point's own text when it has any; otherwise, whether
                        ' the text is Nothing or empty, it shows the row number.
                        If IsNothing(XYData(k).Text) Then
                            ProbPlot.DataLabel.Text = XYData(k).Row.ToString
                        Else
                            If XYData(k).Text.Length > 0 Then
                                ProbPlot.DataLabel.Text = XYData(k).Text
                            Else
                                ProbPlot.DataLabel.Text = XYData(k).Row.ToString
                            End If
                        End If


                        '   Adjust the font color and size to match that of the symbol
                        If ProbPlot.DataLabelOverrideColor <> 0 Then
                            If ProbPlot.DataLabelOverrideSize <> 0 Then
                                ISym = AxisHelper.FormatSymbol(grp, ProbPlot.Symbols)
                                TempC = ProbPlot.DataLabel.Color
                                TempS = ProbPlot.DataLabel.Font.Size
                                ProbPlot.DataLabel.Color = PlotRenderer3.GetFillColor(ISym.Fill).ToArgb
                                ' PctFSize is fixed at 100 here, so this factor is 1 and only the
                                ' symbol size scales the font.
                                ProbPlot.DataLabel.Font.Size = (ISym.PcntSize / 100.0F) * (PctFSize / 100.0) * ProbPlot.DataLabel.Font.Size
                                If ProbPlot.DataLabel.Font.Size < 1 Then ProbPlot.DataLabel.Font.Size = 1
                                AxisHelper.DrawDataLabel(GX, GY, ProbPlot.DataLabel, ProbPlot.DataLabelPosition, g)
                                ProbPlot.DataLabel.Color = TempC
                                ProbPlot.DataLabel.Font.Size = TempS
                            Else
                                ISym = AxisHelper.FormatSymbol(grp, ProbPlot.Symbols)
                                TempC = ProbPlot.DataLabel.Color
                                ProbPlot.DataLabel.Color = PlotRenderer3.GetFillColor(ISym.Fill).ToArgb
                                AxisHelper.DrawDataLabel(GX, GY, ProbPlot.DataLabel, ProbPlot.DataLabelPosition, g)
                                ProbPlot.DataLabel.Color = TempC
                            End If
                        Else
                            If ProbPlot.DataLabelOverrideSize <> 0 Then
                                ISym = AxisHelper.FormatSymbol(grp, ProbPlot.Symbols)
                                TempS = ProbPlot.DataLabel.Font.Size
                                ProbPlot.DataLabel.Font.Size = (ISym.PcntSize / 100.0F) * (PctFSize / 100.0) * ProbPlot.DataLabel.Font.Size
                                If ProbPlot.DataLabel.Font.Size < 1 Then ProbPlot.DataLabel.Font.Size = 1
                                AxisHelper.DrawDataLabel(GX, GY, ProbPlot.DataLabel, ProbPlot.DataLabelPosition, g)
                                ProbPlot.DataLabel.Font.Size = TempS
                            Else
                                AxisHelper.DrawDataLabel(GX, GY, ProbPlot.DataLabel, ProbPlot.DataLabelPosition, g)
                            End If
                        End If
                    End If
                End If 'iType = 13 (make sure that this is a scatter plot)
            End If
        Next k
    End Sub


    '============ DrawRegressionLine ================================

    Public Sub DrawRegressionLine(ByVal grp As Integer, ByRef g As Graphics, ByVal CStats As GroupAccumulator, ByVal ProbPlot As ProbPlotType)
        Dim PX1 As Integer
        Dim PX2 As Integer
        Dim PY1 As Integer
        Dim PY2 As Integer

        '   Find the (X,Y) points at the endpoints
        Dim LoX As Double = ProbPlot.Axis(2).Ref.Minimum
        Dim HiX As Double = ProbPlot.Axis(2).Ref.Maximum
        Dim XV1 As Double = ProbPlot.Axis(0).Ref.Minimum
        Dim XV2 As Double = ProbPlot.Axis(0).Ref.Maximum
        Dim LoY As Double, HiY As Double
        ' Both ends of the line are evaluated at the limits of the axis 2 range, using PageWidth
        ' as the intercept and PageHeight as the slope.
        LoY = CStats.PageWidth + CStats.PageHeight * LoX
        HiY = CStats.PageWidth + CStats.PageHeight * HiX

        '   Adjust end points if lines are too high or too low
        Dim NewLoX As Double = LoX
        Dim NewHiX As Double = HiX

        ' An end that leaves the axis 0 range is pinned to the limit it crossed, and its X is
        ' moved to where the line meets that limit. For example, intercept 0, slope 2, X from 0 to
        ' 10 and Y up to 15 give HiY = 20, which becomes 15 at X = 7.5. With a zero slope the X
        ' stays put and only Y is clamped.
        If HiY > XV2 Then
            HiY = XV2
            If CStats.PageHeight <> 0 Then NewHiX = (HiY - CStats.PageWidth) / CStats.PageHeight
        End If
        If LoY < XV1 Then
            LoY = XV1
            If CStats.PageHeight <> 0 Then NewLoX = (LoY - CStats.PageWidth) / CStats.PageHeight
        End If
        '   Reset (X,Y) points to slide within pixel boundaries
        If LoY > XV2 Then
            LoY = XV2
            If CStats.PageHeight <> 0 Then NewLoX = (LoY - CStats.PageWidth) / CStats.PageHeight
        End If
        If HiY < XV1 Then
            HiY = XV1
            If CStats.PageHeight <> 0 Then NewHiX = (HiY - CStats.PageWidth) / CStats.PageHeight
        End If

        '   Find the pixel points for the end points
        PX1 = NewLoX * ProbPlot.Meta.Slope(ProbPlot.Meta.XAxisIndex) + ProbPlot.Meta.Intercept(ProbPlot.Meta.XAxisIndex)
        PX2 = NewHiX * ProbPlot.Meta.Slope(ProbPlot.Meta.XAxisIndex) + ProbPlot.Meta.Intercept(ProbPlot.Meta.XAxisIndex)
        PY1 = LoY * ProbPlot.Meta.Slope(ProbPlot.Meta.YAxisIndex) + ProbPlot.Meta.Intercept(ProbPlot.Meta.YAxisIndex)
        PY2 = HiY * ProbPlot.Meta.Slope(ProbPlot.Meta.YAxisIndex) + ProbPlot.Meta.Intercept(ProbPlot.Meta.YAxisIndex)

        AxisHelper.DrawDirectedLine(_LineDirection.Diagonal, PX1, PY1, PX2, PY2, grp, ProbPlot.RegLine.Line, ProbPlot.Symbols, g)
    End Sub


    '============ DrawAxisLabels ================================

    Public Sub DrawAxisLabels(ByRef Axis As AxisParmsType, ByRef g As Graphics)


        ' Nothing is drawn for an axis whose reference is inactive.
        If Axis.Ref.Active = 0 Then Exit Sub

        Dim i As Integer
        Dim LabelX, LabelY As Single
        Dim PixSep As Integer
        Dim LabSep As Integer
        Dim LLabelName As String
        Dim LSize As Integer
        Dim LMinor As Integer
        Dim LPix As Integer
        Dim LabelWidth, LabelHeight As Integer



        '   PLACE LABELS
        '   Find the first tickmark and set the labels accordingly.

        Dim ExtBegin As Integer = Axis.Level1
        Dim M As Integer = SpecialFunctions.Add(Axis.TickMajor.Length, Axis.TickMinor.Length) + 5


        If (Axis.WhichAxis = 1) Or (Axis.WhichAxis = 3) Then
            ExtBegin = ExtBegin + M
        Else
            ExtBegin = ExtBegin - M
        End If

        Dim Tick As Integer = Axis.TickMajor.Active

        'cover the cases where, for a viewing effect in the GUI, the ticks are reversed... this fixes that!
        Select Case Axis.WhichAxis
            Case 0
                If Tick = 1 Then
                    Tick = 2
                ElseIf Tick = 2 Then
                    Tick = 1
                End If
            Case 2
                If Tick = 1 Then
                    Tick = 2
                ElseIf Tick = 2 Then
                    Tick = 1
                End If
        End Select

        Select Case Axis.WhichAxis
            Case 0
                If Tick >= 2 Then ExtBegin = ExtBegin - M
            Case 1
                If Tick = 1 Or Tick = 3 Then ExtBegin = ExtBegin + (M \ 2)
            Case 2
                If Tick = 2 Or Tick = 3 Then ExtBegin = ExtBegin - (M \ 2)
            Case 3
                If Tick = 1 Or Tick = 3 Then ExtBegin = ExtBegin + (M \ 2)
        End Select


        Dim LabelTotalSize As Double = System.Math.Abs(Axis.EndPt - Axis.Begin)
        Dim DataTotalSize As Double = System.Math.Abs(Axis.Ref.Minimum - Axis.Ref.Maximum)
        ' Major ticks are spread evenly in pixels. For example, Begin 100, EndPt 500 and 5 major
        ' ticks give a spacing of 100, so the third tick sits at 300. With one tick or none the
        ' spacing is 0, which avoids dividing by zero.
        If (Axis.Ref.MajorCount > 1) Then
            PixSep = (Axis.EndPt - Axis.Begin) / (Axis.Ref.MajorCount - 1)
        Else
            PixSep = 0
        End If

        '   Set width and height of label font as function
        Dim TFont As Integer
        AxisScaling.ApplyFontSize(Axis.Ref.Label.Font, TFont)
        LabelHeight = Axis.Ref.Label.Font.Size * 2
        LabelWidth = Axis.Ref.Characters

        ' RefLab holds one label per major tick, starting at 1. Ticks with an empty label are
        ' skipped.
        For i = 1 To Axis.Ref.MajorCount

            Axis.Ref.Label.Text = Axis.Ref.RefLab(i)
            If Len(Axis.Ref.Label.Text) >= 1 Then
                LLabelName = Axis.Ref.Label.Text

                LPix = PixSep * (i - 1) + Axis.Begin
                ' The computed pixel only gates drawing, and labels at a non-positive position are
                ' skipped. The text itself is placed at the stored major tick position.
                If LPix > 0 Then


                    Dim mwPos As Integer = 0
                    Dim mhPos As Integer = 0

                    ' Axes 0 and 1 shift the label sideways and axes 2 and 3 shift it up or down,
                    ' using the margin for the label's layout type. The below margin is negated,
                    ' so it moves the label the opposite way from the above margin.
                    Select Case Axis.WhichAxis
                        Case 0
                            mwPos = 0 - Axis.Ref.Label.MarginBelow(Axis.Ref.Label.LayType)
                        Case 1
                            mwPos = Axis.Ref.Label.MarginAbove(Axis.Ref.Label.LayType)
                        Case 2
                            mhPos = 0 - Axis.Ref.Label.MarginBelow(Axis.Ref.Label.LayType)
                        Case 3
                            mhPos = Axis.Ref.Label.MarginAbove(Axis.Ref.Label.LayType)
                    End Select


                    If Axis.Ref.Active <> 0 Then
                        ' Labels are drawn from a clone of the axis label, so the text set for
                        ' each tick is applied to the copy.
                        Dim TempLine As TextLineStructure = CType(Axis.Ref.Label.Clone(), TextLineStructure)

                        ' Scale 1 draws the label as is and scale 2 is logarithmic. For any other
                        ' scale value, no label is drawn.
                        Select Case Axis.Scale

                            Case 1
                                TempLine.Text = LLabelName
                                PlotFormFactory.DrawTextLine(TempLine, Axis.Ref.LabWidth, Axis.Ref.LabHeight, Axis.TickInfo.MajorPositions(i).X + mwPos, Axis.TickInfo.MajorPositions(i).Y + mhPos, Axis.WhichAxis, g)

                            Case 2     'if logarthmic scaling is chosen.

                                ' In log format 1, ApplyLabelText splits the label into two lines
                                ' and returns the offsets LW and LH. When LineIndex is 1, the
                                ' second line is drawn at the tick and the first is drawn shifted
                                ' by those offsets. Otherwise the whole text is drawn as one line.
                                Select Case Axis.LogFormat
                                    Case 0
                                        TempLine.Text = LLabelName
                                        PlotFormFactory.DrawTextLine(TempLine, Axis.Ref.LabWidth, Axis.Ref.LabHeight, Axis.TickInfo.MajorPositions(i).X + mwPos, Axis.TickInfo.MajorPositions(i).Y + mhPos, Axis.WhichAxis, g)
                                    Case 1         'draw base not superscript but the normal.
                                        Dim LogPlaceRepTextLine As LabelLayout

                                        Dim LW, LH As Integer
                                        PlotFormFactory.ApplyLabelText(i, LW, LH, TempLine, g, Axis, LLabelName, LogPlaceRepTextLine)


                                        If LogPlaceRepTextLine.LineIndex = 1 Then

                                            PlotFormFactory.DrawTextLine(LogPlaceRepTextLine.LastLine, Axis.Ref.LabWidth, Axis.Ref.LabHeight, Axis.TickInfo.MajorPositions(i).X + mwPos, Axis.TickInfo.MajorPositions(i).Y + mhPos, Axis.WhichAxis, g)

                                            ' The shifted part gets a vertical alignment of 0, so
                                            ' its placement comes only from the LH offset.
                                            LogPlaceRepTextLine.FirstLine.VertAlign(LogPlaceRepTextLine.FirstLine.LayType) = 0 'superscript should not have a vertical alignment
                                            PlotFormFactory.DrawTextLine(LogPlaceRepTextLine.FirstLine, Axis.Ref.LabWidth, Axis.Ref.LabHeight, Axis.TickInfo.MajorPositions(i).X + mwPos + LW, Axis.TickInfo.MajorPositions(i).Y + mhPos + LH, Axis.WhichAxis, g)

                                        Else
                                            TempLine.Text = LLabelName
                                            PlotFormFactory.DrawTextLine(TempLine, Axis.Ref.LabWidth, Axis.Ref.LabHeight, Axis.TickInfo.MajorPositions(i).X + mwPos, Axis.TickInfo.MajorPositions(i).Y + mhPos, Axis.WhichAxis, g)
                                        End If
                                End Select
                        End Select 'end of select case
                    End If 'Axis.Ref.Active <> 0
                End If
            End If
        Next

        LLabelName = ""

    End Sub


    '============ StartProbPlot ================================

    Public Sub StartProbPlot(ByRef SPL As SpInParmsType, ByRef XYData() As PlotArrayType, ByRef InString As String)
        Dim InPP As ProbPlotInType
        ' The render works on copies of the settings and the point array rather than on the
        ' caller's instances.
        InPP.SPL = SPL.Clone
        InPP.XYData = CType(XYData.Clone, PlotArrayType())
        InPP.InString = InString

        Dim PP As ProbPlotType
        PP.ProbPlotSubType = SPL.PlotSubType
        ' The plot's fields are read from the input string. Subtypes 20 and above also carry the
        ' distribution and its shape parameter from the settings.
        PP.ParseFields(InString)

        If SPL.PlotSubType >= 20 Then
            PP.ProbParams.Distribution = SPL.ProbPlotParms.Distribution
            PP.ProbParams.ShapeParm = SPL.ProbPlotParms.ShapeParm
        End If

        ' A new worker is made here and handed to the render. No cancellation is requested on it
        ' by this method.
        Dim BW As BackgroundWorker = New BackgroundWorker

        RenderProbPlot(InPP, PP, BW)
    End Sub


End Module
End Namespace
