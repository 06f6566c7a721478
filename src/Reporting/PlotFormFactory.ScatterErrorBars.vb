' Prepares scatter-plot error bars and the text that goes with them, along with small helpers for
' symbol codes, transparency and flagged-word checks. ProcessScatterErrorBars first normalises the
' Y and X settings: confidence level, multiplier and percentile bounds. It then calls
' ComputeErrorBarValues once per axis for every data row. That call writes each row's summary
' statistics and bar limits, replaces the plotted coordinate with the row's centre value, and can
' change the bar type it was passed. Only after every row has been processed are the axis
' error-bar labels, mid labels and caption lines built from those results.
Namespace Reporting
    Partial Module PlotFormFactory

        ''' <summary>
        ''' Maps a transparency percentage onto a 0–255 alpha value with 255 meaning opaque; for
        ''' example 40 gives CInt(255 - 102) = 153 and 100 gives 0. The zero test returns what the
        ''' formula would also give.
        ''' </summary>
        Function PercentToAlpha(ByVal percent As Integer) As Integer
            If percent = 0 Then
                Return 255
            End If
            Return CInt(255 - (percent * 2.55))
        End Function

        ''' <summary>
        ''' Maps a symbol number onto a code block chosen by the current template style and
        ''' template. Numbers 2 to 11 map onto consecutive codes starting at 100 for portrait, 110
        ''' for standard or compact landscape, and 120 for presentation landscape; for example 5 in
        ''' presentation gives 123. Any other number gives 1 inside those branches.
        ''' </summary>
        Function GetSymbolCode(ByVal symbolNumber As Integer) As Integer
            Select Case GlobalSettings.CurrentTemplateStyle
                Case AutoReportModule.Orientation2.Portrait
                    Select Case symbolNumber
                        Case 2
                            Return 100
                        Case 3
                            Return 101
                        Case 4
                            Return 102
                        Case 5
                            Return 103
                        Case 6
                            Return 104
                        Case 7
                            Return 105
                        Case 8
                            Return 106
                        Case 9
                            Return 107
                        Case 10
                            Return 108
                        Case 11
                            Return 109
                        Case Else
                            Return 1
                    End Select
                Case AutoReportModule.Orientation2.Landscape
                    Select Case GlobalSettings.CurrentTemplate
                        Case AutoReportModule.ReportSettings.Standard, AutoReportModule.ReportSettings.Compact
                            Select Case symbolNumber
                                Case 2
                                    Return 110
                                Case 3
                                    Return 111
                                Case 4
                                    Return 112
                                Case 5
                                    Return 113
                                Case 6
                                    Return 114
                                Case 7
                                    Return 115
                                Case 8
                                    Return 116
                                Case 9
                                    Return 117
                                Case 10
                                    Return 118
                                Case 11
                                    Return 119
                                Case Else
                                    Return 1
                            End Select
                        Case AutoReportModule.ReportSettings.Presentation
                            Select Case symbolNumber
                                Case 2
                                    Return 120
                                Case 3
                                    Return 121
                                Case 4
                                    Return 122
                                Case 5
                                    Return 123
                                Case 6
                                    Return 124
                                Case 7
                                    Return 125
                                Case 8
                                    Return 126
                                Case 9
                                    Return 127
                                Case 10
                                    Return 128
                                Case 11
                                    Return 129
                                Case Else
                                    Return 1
                            End Select
                    End Select
            End Select
            ' Reached only when the style is neither portrait nor landscape, or when a landscape
            ' template is none of the three listed, so the caller gets 0 rather than 1.
            Return 0
        End Function

        ''' <summary>
        ''' Returns True as soon as any axis label, either title line, comment or legend label
        ''' contains a flagged word. The order of checks only decides where scanning stops, not the
        ''' result.
        ''' </summary>
        Friend Function HasFlaggedText(ByRef axes() As LegendStructures.AxisParmsType, ByRef titles As LegendStructures.TitlesStructure, ByRef legend As LegendStructures.LegendType) As Boolean
            If ContainsFlaggedWord(axes(2).Label.Text) Then Return True
            If ContainsFlaggedWord(axes(3).Label.Text) Then Return True
            If ContainsFlaggedWord(axes(0).Label.Text) Then Return True
            If ContainsFlaggedWord(axes(1).Label.Text) Then Return True
            If ContainsFlaggedWord(titles.Title1(2).Text) Then Return True
            If ContainsFlaggedWord(titles.Title2(2).Text) Then Return True
            If ContainsFlaggedWord(titles.Title1(3).Text) Then Return True
            If ContainsFlaggedWord(titles.Title2(3).Text) Then Return True
            If ContainsFlaggedWord(titles.Title1(0).Text) Then Return True
            If ContainsFlaggedWord(titles.Title2(0).Text) Then Return True
            If ContainsFlaggedWord(titles.Title1(1).Text) Then Return True
            If ContainsFlaggedWord(titles.Title2(1).Text) Then Return True
            ' Comments are read from index 1 up to NumComments; when NumComments is zero or less,
            ' the loop body never runs.
            For commentIndex As Integer = 1 To titles.NumComments
                If ContainsFlaggedWord(titles.Comments(commentIndex).Text) Then Return True
            Next commentIndex
            If ContainsFlaggedWord(legend.Label.Text) Then Return True
            If ContainsFlaggedWord(legend.Label2.Text) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Upper-cases the text so the match ignores case, then tests it against five strings from
        ''' the string table in turn. InStr returns 0 when a string is not found, so any non-zero
        ''' result counts as a hit.
        ''' </summary>
        Friend Function ContainsFlaggedWord(ByVal text As String) As Boolean
            Dim upperText As String

            upperText = UCase(text)
            If InStr(upperText, StringTable.ReadString(566928)) <> 0 Then Return True
            If InStr(upperText, StringTable.ReadString(566935)) <> 0 Then Return True
            If InStr(upperText, StringTable.ReadString(567130)) <> 0 Then Return True
            If InStr(upperText, StringTable.ReadString(567087)) <> 0 Then Return True
            If InStr(upperText, StringTable.ReadString(567049)) <> 0 Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Normalises the Y and X error-bar settings, computes bar limits for every row, and writes
        ''' the resulting labels back into plotIn.ScatterParms.Labels. The row loop must finish
        ''' before labels are built, because it can change the bar types and sets the has-bars
        ''' flags.
        ''' </summary>
        Private Sub ProcessScatterErrorBars(ByRef plotIn As LegendStructures.ScatterPlotInType, ByRef plot As LegendStructures.ScatterPlotType)
            Dim yBarType As ZENDEZO.Enums._ErrorBarType
            Dim xBarType As ZENDEZO.Enums._ErrorBarType
            Dim yCILevel As Double
            Dim xCILevel As Double
            Dim yAlpha As Double
            Dim xAlpha As Double
            Dim yMultiplier As Double
            Dim xMultiplier As Double
            Dim yPctLow As Double
            Dim yPctHigh As Double
            Dim xPctLow As Double
            Dim xPctHigh As Double
            Dim yHasBars As Boolean
            Dim xHasBars As Boolean
            Dim yErrLabel As String
            Dim xErrLabel As String

            yBarType = plot.YErrBar.ErrorBarType
            xBarType = plot.XErrBar.ErrorBarType
            NumberParser.ParseNumberOrZero(plot.YErrBar.CILevel, yCILevel)
            ' A confidence level outside the open range 0 to 100, including one that failed to
            ' parse, becomes 0, which gives an alpha of 0.5. A valid 95 gives (1 - 0.95) / 2 =
            ' 0.025, the tail area on each side.
            If yCILevel <= 0 Or yCILevel >= 100 Then yCILevel = 0
            yAlpha = (1 - (yCILevel / 100)) / 2
            NumberParser.ParseNumberOrZero(plot.XErrBar.CILevel, xCILevel)
            If xCILevel <= 0 Or xCILevel >= 100 Then xCILevel = 0
            xAlpha = (1 - (xCILevel / 100)) / 2
            NumberParser.ParseNumberOrZero(plot.YErrBar.Multiplier, yMultiplier)
            NumberParser.ParseNumberOrZero(plot.XErrBar.Multiplier, xMultiplier)
            NumberParser.ParseNumberOrZero(plot.YErrBar.PercentileLow, yPctLow)
            ' Out-of-range percentiles fall back to the quartiles 25 and 75. If the low bound ends
            ' up above the high one they are swapped, so 80 and 20 become 20 and 80.
            If (yPctLow < 0 Or yPctLow > 100) Then yPctLow = 25
            NumberParser.ParseNumberOrZero(plot.YErrBar.PercentileHigh, yPctHigh)
            If (yPctHigh < 0 Or yPctHigh > 100) Then yPctHigh = 75
            If yPctLow > yPctHigh Then Call SpecialFunctions.Swap(yPctLow, yPctHigh)
            NumberParser.ParseNumberOrZero(plot.XErrBar.PercentileLow, xPctLow)
            If (xPctLow < 0 Or xPctLow > 100) Then xPctLow = 25
            NumberParser.ParseNumberOrZero(plot.XErrBar.PercentileHigh, xPctHigh)
            If (xPctHigh < 0 Or xPctHigh > 100) Then xPctHigh = 75
            If xPctLow > xPctHigh Then Call SpecialFunctions.Swap(xPctLow, xPctHigh)
            ' For processed input type 4, the error-input choices 0, 1 and 2 override the plot's
            ' bar type with user-none, user-delta or user-bounds. Other choices keep the plot's
            ' own type.
            If plotIn.ScatterParms.ProcDataInputType = 4 Then
                Select Case plotIn.ScatterParms.YErrorInputType
                    Case 0
                        yBarType = ZENDEZO.Enums._ErrorBarType.UserNone
                    Case 1
                        yBarType = ZENDEZO.Enums._ErrorBarType.UserDelta
                    Case 2
                        yBarType = ZENDEZO.Enums._ErrorBarType.UserBounds
                End Select
                Select Case plotIn.ScatterParms.XErrorInputType
                    Case 0
                        xBarType = ZENDEZO.Enums._ErrorBarType.UserNone
                    Case 1
                        xBarType = ZENDEZO.Enums._ErrorBarType.UserDelta
                    Case 2
                        xBarType = ZENDEZO.Enums._ErrorBarType.UserBounds
                End Select
            End If

            ' Each call receives the row's Y or X value by reference, so the plotted coordinate is
            ' replaced by the computed centre. Because the bar type and the has-bars flag are also
            ' passed by reference, a change made for one row carries into the following rows. Once
            ' any row sets has-bars to True, it stays True.
            For row As Integer = 1 To plotIn.ScatterParms.NumRows
                ComputeErrorBarValues(plot.YErrBar.CenterType, yBarType, plot.YErrBar.ErrorBarTypeMedian, yMultiplier, yAlpha, yPctLow, yPctHigh, plotIn.XYData(row).Y, plotIn.XYData(row).ErrY, yHasBars)
                ComputeErrorBarValues(plot.XErrBar.CenterType, xBarType, plot.XErrBar.ErrorBarTypeMedian, xMultiplier, xAlpha, xPctLow, xPctHigh, plotIn.XYData(row).X, plotIn.XYData(row).ErrX, xHasBars)
            Next row

            yErrLabel = ""
            xErrLabel = ""
            ' The bar types passed here are the ones possibly rewritten during the row loop, such
            ' as a median centre switching to range or percentiles.
            BuildErrorBarLabels(plotIn.ScatterParms.ProcDataInputType, yBarType, yHasBars, yMultiplier, yCILevel, yPctLow, yPctHigh, plot.YErrBar, plotIn.ScatterParms.GraphicsInitType, plotIn.ScatterParms.Labels.YErr, yErrLabel)
            BuildErrorBarLabels(plotIn.ScatterParms.ProcDataInputType, xBarType, xHasBars, xMultiplier, xCILevel, xPctLow, xPctHigh, plot.XErrBar, plotIn.ScatterParms.GraphicsInitType, plotIn.ScatterParms.Labels.XErr, xErrLabel)
            ' Input types 0 and 1 label both centres; type 2 labels only Y and type 3 only X. Any
            ' other type leaves the existing mid labels untouched. The centre type picks between
            ' two table strings, with 0 for the mean-style label.
            Select Case plotIn.ScatterParms.ProcDataInputType
                Case 0, 1
                    plotIn.ScatterParms.Labels.MidY = If(plot.YErrBar.CenterType = 0, StringTable.ReadString(565435), StringTable.ReadString(565446))
                    plotIn.ScatterParms.Labels.MidX = If(plot.XErrBar.CenterType = 0, StringTable.ReadString(565435), StringTable.ReadString(565446))
                Case 2
                    plotIn.ScatterParms.Labels.MidY = If(plot.YErrBar.CenterType = 0, StringTable.ReadString(565435), StringTable.ReadString(565446))
                    plotIn.ScatterParms.Labels.MidX = ""
                Case 3
                    plotIn.ScatterParms.Labels.MidY = ""
                    plotIn.ScatterParms.Labels.MidX = If(plot.XErrBar.CenterType = 0, StringTable.ReadString(565435), StringTable.ReadString(565446))
            End Select
            If yHasBars = False Then plotIn.ScatterParms.Labels.MidY = ""
            If xHasBars = False Then plotIn.ScatterParms.Labels.MidX = ""
            ' When no symbols, data lines, data bars or error bars are shown at all, both mid
            ' labels are cleared even if bars were computed.
            If plot.Symbols.ShowSymbols = 0 AndAlso (plot.DataLine(0).Active = 0 And plot.DataLine(1).Active = 0 And plot.DataLine(2).Active = 0 And plot.DataLine(3).Active = 0) AndAlso (plot.DataBar(0).Active = 0 And plot.DataBar(1).Active = 0 And plot.DataBar(2).Active = 0 And plot.DataBar(3).Active = 0) AndAlso (plot.YErrBar.ShowErrorBars = 0 And plot.XErrBar.ShowErrorBars = 0) Then
                plotIn.ScatterParms.Labels.MidY = ""
                plotIn.ScatterParms.Labels.MidX = ""
            End If
            ' Everything in this block is skipped when the graphics init type is 1. The title
            ' suffix is appended only when an axis both has distinct bar limits and shows its
            ' error bars.
            If plotIn.ScatterParms.GraphicsInitType <> 1 Then
                If (yHasBars = True And plot.YErrBar.ShowErrorBars = 1) Or (xHasBars = True And plot.XErrBar.ShowErrorBars = 1) Then
                    plotIn.ScatterParms.Labels.LabelT = plotIn.ScatterParms.Labels.LabelT & StringTable.ReadString(573911)
                End If
                plotIn.ScatterParms.Labels.TextLabel1 = ""
                ' These tests read Labels.YErr and Labels.XErr after BuildErrorBarLabels has been
                ' given them, so the caption reflects the freshly built labels. When both axes
                ' contribute, a separator is placed between the Y part and the X part.
                If plotIn.ScatterParms.Labels.YErr <> "" Then
                    plotIn.ScatterParms.Labels.TextLabel1 = plotIn.ScatterParms.Labels.LabelY & StringTable.ReadString(573944) & yErrLabel
                End If
                If plotIn.ScatterParms.Labels.XErr <> "" Then
                    plotIn.ScatterParms.Labels.TextLabel1 = plotIn.ScatterParms.Labels.TextLabel1 & If(plotIn.ScatterParms.Labels.TextLabel1 <> "", Values.SecondaryText & StringTable.ReadString(50523), "")
                    plotIn.ScatterParms.Labels.TextLabel1 = plotIn.ScatterParms.Labels.TextLabel1 & plotIn.ScatterParms.Labels.LabelX & StringTable.ReadString(573944) & xErrLabel
                End If
            End If
        End Sub

        ''' <summary>
        ''' Fills one row's error data for one axis and sets the row's centre value. User-delta puts
        ''' bars at centre ± delta, user-bounds copies the given bounds, and user-none sets both
        ''' limits to the -1.7E+308 sentinel. Otherwise the bars come from the row's N replicate
        ''' values held in Vals(1..N).
        ''' </summary>
        Private Sub ComputeErrorBarValues(ByVal centerType As ZENDEZO.Enums._CenterType, ByRef barType As ZENDEZO.Enums._ErrorBarType, ByVal medianType As ZENDEZO.Enums._ErrorBarMedianType, ByVal multiplier As Double, ByVal alpha As Double, ByVal pctLow As Double, ByVal pctHigh As Double, ByRef center As Double, ByRef errData As LegendStructures.ErrorDataType, ByRef hasBars As Boolean)
            Dim deviation As Double
            Dim halfWidth As Double
            ' Sized to one element only so that it exists for the single-value and empty cases; it
            ' is re-dimensioned when N > 1.
            Dim sortedVals(0) As Double

            If barType = ZENDEZO.Enums._ErrorBarType.UserDelta Then
                errData.BarHigh = center + errData.UserDelta
                errData.BarLow = center - errData.UserDelta
            ElseIf barType = ZENDEZO.Enums._ErrorBarType.UserBounds Then
                errData.BarHigh = errData.UserUpperBound
                errData.BarLow = errData.UserLowerBound
            ElseIf barType = ZENDEZO.Enums._ErrorBarType.UserNone Then
                errData.BarHigh = -1.7E+308
                errData.BarLow = -1.7E+308
            ElseIf errData.N > 0 Then
                If errData.N > 1 Then
                    errData.Mean = 0
                    ' The array is 1-based to match Vals, so slot 0 is unused. The Sort call below
                    ' orders only indices 1 to N, leaving slot 0 in place.
                    ReDim sortedVals(CInt(errData.N))
                    For k As Integer = 1 To errData.N
                        errData.Mean = errData.Mean + errData.Vals(k)
                        sortedVals(k) = errData.Vals(k)
                    Next k
                    errData.Mean = errData.Mean / errData.N

                    System.Array.Sort(sortedVals, 1, CInt(errData.N))
                    errData.Min = sortedVals(1)
                    errData.Max = sortedVals(errData.N)
                    errData.Median = StatisticsCalc.InterpolatedPercentile(1, 0.5, errData.N, sortedVals)
                    errData.Range = errData.Max - errData.Min

                    ' The mean centre uses sample variance with divisor N - 1. For example, the
                    ' values 2, 4 and 6 give a mean of 4, variance 8 / 2 = 4, SD 2 and SE 2 / √3 ≈
                    ' 1.155.
                    If centerType = ZENDEZO.Enums._CenterType.Mean Then
                        center = errData.Mean
                        errData.Variance = 0
                        For k As Integer = 1 To errData.N
                            deviation = SpecialFunctions.SafeAdd(errData.Vals(k), -(errData.Mean))
                            errData.Variance = errData.Variance + (deviation * deviation)
                        Next k
                        errData.Variance = errData.Variance / (errData.N - 1)
                        errData.SD = Math.Sqrt(errData.Variance)
                        errData.SE = errData.SD / Math.Sqrt(errData.N)
                    Else
                        ' The median centre uses the median, and the median bar setting can
                        ' rewrite barType to range or percentiles. Because barType is passed by
                        ' reference, the caller sees this change.
                        center = errData.Median
                        If medianType = ZENDEZO.Enums._ErrorBarMedianType.Range Then barType = ZENDEZO.Enums._ErrorBarType.Range
                        If medianType = ZENDEZO.Enums._ErrorBarMedianType.Percentiles Then barType = ZENDEZO.Enums._ErrorBarType.Percentiles
                    End If

                    Select Case barType
                        Case ZENDEZO.Enums._ErrorBarType.Range
                            errData.BarLow = errData.Min
                            errData.BarHigh = errData.Max
                        Case ZENDEZO.Enums._ErrorBarType.Percentiles
                            ' Percentile limits are read from the sorted values, with the 0–100
                            ' bounds converted to fractions, so 25 becomes 0.25.
                            errData.BarLow = StatisticsCalc.InterpolatedPercentile(1, (pctLow / 100), errData.N, sortedVals)
                            errData.BarHigh = StatisticsCalc.InterpolatedPercentile(1, (pctHigh / 100), errData.N, sortedVals)
                        Case Else
                            ' SD and SE widths are scaled by the multiplier. For instance, SD 2
                            ' with multiplier 2 gives bars from 0 to 8 around a mean of 4. The CI
                            ' width multiplies SE by the quantile at 1 - alpha with N - 1 degrees
                            ' of freedom. For any other type halfWidth stays 0, so both limits
                            ' equal the mean and no bars are flagged.
                            Select Case barType
                                Case ZENDEZO.Enums._ErrorBarType.SD
                                    halfWidth = errData.SD * multiplier
                                Case ZENDEZO.Enums._ErrorBarType.SE
                                    halfWidth = errData.SE * multiplier
                                Case ZENDEZO.Enums._ErrorBarType.CI
                                    halfWidth = (errData.SE * DistributionFunctions.ComputeQuantile(1 - alpha, errData.N - 1))
                            End Select

                            errData.BarLow = errData.Mean - halfWidth
                            errData.BarHigh = errData.Mean + halfWidth
                    End Select
                Else
                    ' A single value fills every statistic with that value and gives zero spread,
                    ' so the low and high limits match and has-bars is not set.
                    errData.Mean = errData.Vals(1)
                    errData.Min = errData.Vals(1)
                    errData.Max = errData.Vals(1)
                    errData.Range = 0
                    errData.Median = errData.Vals(1)
                    errData.Variance = 0
                    errData.SD = 0
                    errData.SE = 0
                    errData.BarLow = errData.Vals(1)
                    errData.BarHigh = errData.Vals(1)
                    center = errData.Vals(1)
                End If
            Else
                ' With no values, every statistic, both limits and the centre are set to the
                ' -1.7E+308 sentinel.
                errData.Mean = -1.7E+308
                errData.Min = -1.7E+308
                errData.Max = -1.7E+308
                errData.Range = -1.7E+308
                errData.Median = -1.7E+308
                errData.Variance = -1.7E+308
                errData.SD = -1.7E+308
                errData.SE = -1.7E+308
                errData.BarLow = -1.7E+308
                errData.BarHigh = -1.7E+308
                center = -1.7E+308
            End If
            ' Has-bars is only ever raised here and never cleared, so it reports whether any row
            ' so far had distinct limits. Sentinel, user-none and single-value rows leave it
            ' unchanged.
            If errData.BarLow <> errData.BarHigh Then hasBars = True

        End Sub

    End Module
End Namespace
