' Turns grouped fit summaries and regression result cubes into line-plot series, and sets the
' keep-together layout for one cell of a report table grid. The two group builders make two passes
' over the stat-by-covariate summaries. The first pass counts non-empty groups and gathers their
' labels. The second pass visits the groups in the same order, so each label lands on its series,
' and writes a start anchor, the computed points and an end anchor. The three matrix fillers write
' one series per severity level with Rows + 2 points each, and every series here is 1-based, so
' slot 0 of plot.Groups is allocated but left unfilled.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Module EffectSizeCalculator

        ''' <summary>
        ''' Picks the keep-together block kind from the cell's place in a lastRow-by-lastCol grid.
        ''' In a 2x3 grid, (1,1) is First, (2,3) is Last and every other cell is Middle, while a 1x1
        ''' grid gets Default2.
        ''' </summary>
        Public Sub ConfigureReportTable(ByVal row As Integer, ByVal col As Integer, ByVal lastRow As Integer, ByVal lastCol As Integer, ByRef h As Reporting2.HeType, Optional ByVal addPrefix As Boolean = False)

            ' Wrap indents are reset on every call, so no indent from an earlier block carries
            ' into this one.
            h.AutoReport.Subheading1WrapIndent = 0
            h.AutoReport.Footer1WrapIndent = 0

            If row = 1 And col = 1 Then
                If lastRow = 1 And lastCol = 1 Then
                    If h.AutoReport.TableSubTitle <> "" Then
                        ' The subtitle is inserted only for a single-cell table, preceded by the
                        ' string-table text when addPrefix is set.
                        AutoReportModule.InsertSubheading(If(addPrefix, StringTable.ReadString(530886), "") & h.AutoReport.TableSubTitle, 1, h, 0)
                        ' Clearing the subtitle keeps a later single-cell call from inserting the
                        ' same heading again.
                        h.AutoReport.TableSubTitle = ""
                    End If
                    ' All four layout calls pass identical alignment and numeric arguments and
                    ' differ only in the block kind.
                    AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Else
                    AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
            ElseIf row = lastRow And col = lastCol Then
                AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                AutoReportModule.ApplyKeepTogetherLayout(h, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

        End Sub

        ''' <summary>
        ''' Builds one series per non-empty summary group, in stat-major then covariate order. Each
        ''' point is read back from options.Moments, so that structure works as scratch space and
        ''' keeps the last point's values once the call returns.
        ''' </summary>
        Public Sub BuildLinePlotGroups(ByRef options As TslsDefinitions.AnalysisOptions2, ByRef summaries() As TslsDefinitions.GroupSummary, ByRef plot As LegendStructures.LinePlotLineDataType)

            ' At most ShowStat * ShowCov groups can be non-empty, and labels are stored from index
            ' 1, so this size always fits.
            Dim labels(options.ShowCov * options.ShowStat + 1) As String
            Dim groupIndex As Integer, numPoints As Integer, numGroups As Integer, totalPoints As Integer, rank As Integer
            Dim x As Double
            Dim stat As Integer, cov As Integer, k As Integer

            For stat = 1 To options.ShowStat
                For cov = 1 To options.ShowCov
                    With summaries(stat).Groups(cov)
                        ' Groups with no rows are skipped in both passes, which keeps numGroups
                        ' and groupIndex in step.
                        If .RowCount > 0 Then
                            numGroups = numGroups + 1
                            If options.MaxRounds = 1 Then
                                totalPoints = totalPoints + (options.ShowCI3 + 2)
                            Else
                                totalPoints = totalPoints + (.RowCount + 2)
                            End If
                            labels(numGroups) = .LabelY
                        End If
                    End With
                Next cov
            Next stat

            plot.NumGroups = numGroups
            ' Slots run from 1 to numGroups, and the second pass fills them in the same order the
            ' labels were collected.
            ReDim plot.Groups(numGroups)

            For stat = 1 To options.ShowStat
                For cov = 1 To options.ShowCov
                    With summaries(stat).Groups(cov)
                        ' When MaxRounds is neither 0 nor 1, RowCount points are drawn, but the
                        ' rank fractions below are still divided by ShowCI3.
                        If options.MaxRounds = 1 Then
                            numPoints = options.ShowCI3
                        Else
                            numPoints = .RowCount
                        End If
                        If .RowCount > 0 Then
                            groupIndex = groupIndex + 1
                            plot.Groups(groupIndex).Label = labels(groupIndex)
                            ' The start anchor is (0,0) when Bins is 0 and (1,1) otherwise, and
                            ' the end anchor is the opposite corner.
                            If options.Bins = 0 Then
                                KMPlotFileModule.AddDataPoint(0, 0, plot.Groups(groupIndex))
                            Else
                                KMPlotFileModule.AddDataPoint(1, 1, plot.Groups(groupIndex))
                            End If
                            For k = 1 To numPoints
                                ' With MaxRounds 0, the point comes from whatever
                                ' AccumulateGroupWeights leaves in options.Moments for this
                                ' group's k-th rank.
                                If options.MaxRounds = 0 Then
                                    AccumulateGroupWeights(.Ranks(k), options.Bins, .DegreesFree, .Predictions, .Scales, .Leverage, options.Moments)
                                Else
                                    ' Ranks run downward from numPoints to 1, and the two end
                                    ' ranks are pulled half a step inward. With ShowCI3 = 4 and
                                    ' four points, Counter takes the values 0.875, 0.5, 0.25 and
                                    ' 0.125.
                                    rank = numPoints - k + 1
                                    If rank = 1 Then
                                        options.Moments.Counter = 0.5 / options.ShowCI3
                                    ElseIf rank = numPoints Then
                                        options.Moments.Counter = (rank - 0.5) / options.ShowCI3
                                    Else
                                        options.Moments.Counter = (rank - 1) / options.ShowCI3
                                    End If
                                    ' The Counter quantile of the second fitted normal is mapped
                                    ' through the CDF of the first. If both fits are equal, then
                                    ' Cdf(z) = 1 - Counter, so for Bins 1 the point is (Counter,
                                    ' Counter), on the diagonal.
                                    If options.Bins = 1 Then
                                        x = DistributionFunctions.NormalQuantile(1 - options.Moments.Counter) * .SecondFit.StdDev + .SecondFit.Mean
                                        options.Moments.CeilingValue = DistributionFunctions.NormalCdf((x - .FirstFit.Mean) / .FirstFit.StdDev)
                                    Else
                                        ' For other Bins values both coordinates are mirrored.
                                        ' With equal fits, Counter 0.25 gives the point (0.75,
                                        ' 0.75), the reflection through (0.5, 0.5) of the Bins 1
                                        ' point.
                                        options.Moments.Counter = 1 - options.Moments.Counter
                                        x = DistributionFunctions.NormalQuantile(options.Moments.Counter) * .SecondFit.StdDev + .SecondFit.Mean
                                        options.Moments.CeilingValue = 1 - DistributionFunctions.NormalCdf((x - .FirstFit.Mean) / .FirstFit.StdDev)
                                    End If
                                End If
                                KMPlotFileModule.AddDataPoint(1 - options.Moments.CeilingValue, options.Moments.Counter, plot.Groups(groupIndex))
                            Next k
                            If options.Bins = 0 Then
                                KMPlotFileModule.AddDataPoint(1, 1, plot.Groups(groupIndex))
                            Else
                                KMPlotFileModule.AddDataPoint(0, 0, plot.Groups(groupIndex))
                            End If
                            ' This sets the upper bound of XYData to the recorded point count, so
                            ' the array ends exactly at the last point added.
                            ReDim Preserve plot.Groups(groupIndex).XYData(plot.Groups(groupIndex).NumDataPoints)
                        End If
                    End With
                Next cov
            Next stat

        End Sub

        ''' <summary>
        ''' Runs the same two-pass build as BuildLinePlotGroups over AnalysisOptions. Here
        ''' MaxIterations chooses the mode, ShowCI2 is the rank divisor and ExtendedStats is the
        ''' scratch structure left holding the last point.
        ''' </summary>
        Public Sub BuildLinePlotGroupsMirrored(ByRef options As TslsDefinitions.AnalysisOptions, ByRef summaries() As TslsDefinitions.GroupSummary, ByRef plot As LegendStructures.LinePlotLineDataType)

            Dim labels(options.ShowCov * options.ShowStat + 1) As String
            Dim groupIndex As Integer, numPoints As Integer, numGroups As Integer, totalPoints As Integer, rank As Integer
            Dim x As Double
            Dim stat As Integer, cov As Integer, k As Integer

            For stat = 1 To options.ShowStat
                For cov = 1 To options.ShowCov
                    With summaries(stat).Groups(cov)
                        If .RowCount > 0 Then
                            numGroups = numGroups + 1
                            ' As above, the running point total does not affect what is plotted.
                            If options.MaxIterations = 1 Then
                                totalPoints = totalPoints + (options.ShowCI2 + 2)
                            Else
                                totalPoints = totalPoints + (.RowCount + 2)
                            End If
                            labels(numGroups) = .LabelY
                        End If
                    End With
                Next cov
            Next stat

            plot.NumGroups = numGroups
            ReDim plot.Groups(numGroups)

            For stat = 1 To options.ShowStat
                For cov = 1 To options.ShowCov
                    With summaries(stat).Groups(cov)
                        ' When MaxIterations is neither 0 nor 1, RowCount points are drawn, but
                        ' the fractions are still divided by ShowCI2.
                        If options.MaxIterations = 1 Then
                            numPoints = options.ShowCI2
                        Else
                            numPoints = .RowCount
                        End If
                        If .RowCount > 0 Then
                            groupIndex = groupIndex + 1
                            plot.Groups(groupIndex).Label = labels(groupIndex)
                            If options.Bins = 0 Then
                                KMPlotFileModule.AddDataPoint(0, 0, plot.Groups(groupIndex))
                            Else
                                KMPlotFileModule.AddDataPoint(1, 1, plot.Groups(groupIndex))
                            End If
                            For k = 1 To numPoints
                                If options.MaxIterations = 0 Then
                                    ' With MaxIterations 0, the plotted pair is whatever
                                    ' AccumulateWeightedGroupWeights leaves in ExtendedStats.
                                    AccumulateWeightedGroupWeights(.Ranks(k), options.Bins, .DegreesFree, .Predictions, .Scales, .Leverage, options.ExtendedStats)
                                Else
                                    ' This uses the same descending-rank fractions as the first
                                    ' builder. With ShowCI2 = 2 and two points, Counter takes the
                                    ' values 0.75 and then 0.25.
                                    rank = numPoints - k + 1
                                    If rank = 1 Then
                                        options.ExtendedStats.Counter = 0.5 / options.ShowCI2
                                    ElseIf rank = numPoints Then
                                        options.ExtendedStats.Counter = (rank - 0.5) / options.ShowCI2
                                    Else
                                        options.ExtendedStats.Counter = (rank - 1) / options.ShowCI2
                                    End If
                                    If options.Bins = 1 Then
                                        x = DistributionFunctions.NormalQuantile(1 - options.ExtendedStats.Counter) * .SecondFit.StdDev + .SecondFit.Mean
                                        options.ExtendedStats.CeilingValue = DistributionFunctions.NormalCdf((x - .FirstFit.Mean) / .FirstFit.StdDev)
                                    Else
                                        ' The flip here, together with the 1 - Cdf below, mirrors
                                        ' the Bins 1 point through (0.5, 0.5).
                                        options.ExtendedStats.Counter = 1 - options.ExtendedStats.Counter
                                        x = DistributionFunctions.NormalQuantile(options.ExtendedStats.Counter) * .SecondFit.StdDev + .SecondFit.Mean
                                        options.ExtendedStats.CeilingValue = 1 - DistributionFunctions.NormalCdf((x - .FirstFit.Mean) / .FirstFit.StdDev)
                                    End If
                                End If
                                KMPlotFileModule.AddDataPoint(1 - options.ExtendedStats.CeilingValue, options.ExtendedStats.Counter, plot.Groups(groupIndex))
                            Next k
                            If options.Bins = 0 Then
                                KMPlotFileModule.AddDataPoint(1, 1, plot.Groups(groupIndex))
                            Else
                                KMPlotFileModule.AddDataPoint(0, 0, plot.Groups(groupIndex))
                            End If
                            ' The upper bound of XYData is set to the recorded count, as in the
                            ' first builder.
                            ReDim Preserve plot.Groups(groupIndex).XYData(plot.Groups(groupIndex).NumDataPoints)
                        End If
                    End With
                Next cov
            Next stat

        End Sub

        ''' <summary>
        ''' Emits Rows + 2 points for each severity level i, using j from 0 to Rows + 1. Each point
        ''' is (1 - CeilingValue, Counter), taken from the table after DeriveStatistics has run.
        ''' </summary>
        Public Sub FillLinePlotFromMatrix(ByRef results As CoxModels.RegressionOutput, ByRef plot As LegendStructures.LinePlotLineDataType)

            plot.NumGroups = results.Severity
            ReDim plot.Groups(results.Severity)

            Dim table As TslsDefinitions.ContingencyTable
            Dim i As Integer, j As Integer

            For i = 1 To results.Severity
                ' Both ends of the j range are included, so Cube and Vector must hold indices 0
                ' through Rows + 1.
                For j = 0 To results.Rows + 1
                    table.Estimate = results.Cube(1, i, j)
                    table.Skewness = results.Cube(0, i, j)
                    ' These steps split the total Offsets(0) into four cells whose sum always
                    ' equals it, with Estimate + ScaleFactor = Offsets(i). For example, totals 100
                    ' and 40 with cube values 30 and 20 give cells 30, 20, 10 and 40.
                    table.ScaleFactor = results.Offsets(i) - table.Estimate
                    table.Offset = results.Offsets(0) - table.Estimate - table.Skewness - table.ScaleFactor
                    ' The plotted pair is read from the fields that DeriveStatistics leaves in the
                    ' table.
                    DeriveStatistics(table)
                    KMPlotFileModule.AddDataPoint(1 - table.CeilingValue, table.Counter, plot.Groups(i))
                Next j
                ' The label comes from the model's first category list at the same index i.
                plot.Groups(i).Label = CStr(results.Model.Cat(0).C(i))
            Next i

        End Sub

        ''' <summary>
        ''' Plots, for each severity level, the share (Estimate + Skewness) / total against
        ''' Vector(j), and labels each series from the caller's labels array. That array is read
        ''' from index 1 and must reach index Severity.
        ''' </summary>
        Public Sub FillLinePlotWithLabels(ByRef results As CoxModels.RegressionOutput, ByVal labels() As String, ByRef plot As LegendStructures.LinePlotLineDataType)

            plot.NumGroups = results.Severity
            ReDim plot.Groups(results.Severity)

            Dim table As TslsDefinitions.ContingencyTable
            Dim proportion As Double
            Dim i As Integer, j As Integer

            For i = 1 To results.Severity
                For j = 0 To results.Rows + 1
                    table.Estimate = results.Cube(1, i, j)
                    table.Skewness = results.Cube(0, i, j)
                    table.ScaleFactor = results.Offsets(i) - table.Estimate
                    table.Offset = results.Offsets(0) - table.Estimate - table.Skewness - table.ScaleFactor
                    ' The four cells always sum to Offsets(0), so this is the grand total.
                    proportion = table.Estimate + table.Offset + table.ScaleFactor + table.Skewness
                    ' A total of zero or below is not divided, so the point keeps that total as
                    ' its y value instead of a proportion. With the 30, 20, 10 and 40 cells, the
                    ' share is 50 / 100 = 0.5.
                    If proportion > 0 Then
                        proportion = (table.Estimate + table.Skewness) / proportion
                    End If
                    ' Unlike FillLinePlotFromMatrix, x here is the raw Vector entry rather than a
                    ' derived probability.
                    KMPlotFileModule.AddDataPoint(results.Vector(j), proportion, plot.Groups(i))
                Next j
                plot.Groups(i).Label = labels(i)
            Next i

        End Sub

        ''' <summary>
        ''' Computes the same points as FillLinePlotWithLabels, but takes each series label from the
        ''' model's first category list.
        ''' </summary>
        Public Sub FillLinePlotFromMatrixByColumn(ByRef results As CoxModels.RegressionOutput, ByRef plot As LegendStructures.LinePlotLineDataType)

            plot.NumGroups = results.Severity
            ReDim plot.Groups(results.Severity)

            Dim table As TslsDefinitions.ContingencyTable
            Dim proportion As Double
            Dim i As Integer, j As Integer

            For i = 1 To results.Severity
                For j = 0 To results.Rows + 1
                    table.Estimate = results.Cube(1, i, j)
                    table.Skewness = results.Cube(0, i, j)
                    table.ScaleFactor = results.Offsets(i) - table.Estimate
                    table.Offset = results.Offsets(0) - table.Estimate - table.Skewness - table.ScaleFactor
                    ' This is the same total-and-share step as above, where a total of zero or
                    ' below is left as it is.
                    proportion = table.Estimate + table.Offset + table.ScaleFactor + table.Skewness
                    If proportion > 0 Then
                        proportion = (table.Estimate + table.Skewness) / proportion
                    End If
                    KMPlotFileModule.AddDataPoint(results.Vector(j), proportion, plot.Groups(i))
                Next j
                ' This label source is the same one FillLinePlotFromMatrix uses.
                plot.Groups(i).Label = CStr(results.Model.Cat(0).C(i))
            Next i

        End Sub

    End Module
End Namespace
