' Builds, fills and exports grouped line plots. AddDataPoint grows each group's point list and
' tracks its X, Y and confidence-limit ranges. The drawing routines turn those lists into shaded
' areas under a line or between upper and lower limit curves. The export routines first merge each
' line's group ranges so that all groups share axes, then pass one plot per group, or a single
' plot, to ProcessPlotEntry, which writes a note, records a metafile name, may open the
' interactive plot form and then renders through RunPlotInBackground. The value -1.7E+308 marks a
' missing coordinate or limit throughout.
Imports Reporting.LegendStructures

Namespace Reporting

    Partial Module KMPlotFileModule

        ''' <summary>
        ''' Shades the area between each group's line and an axis, in the direction set by the shade
        ''' settings. Points are kept only when uncensored (Censor &lt;= 0) and both coordinates are
        ''' present, and are packed into 1-based arrays with slot 0 unused. For example, points
        ''' (1,0.9), (2,-1.7E+308) and (3,0.7) reach the fill as count 2 with X = {_,1,3}. Any
        ''' exception is swallowed, so a failure in one group ends shading for the remaining groups
        ''' without reaching the caller.
        ''' </summary>
        Private Sub DrawPlotLineShade(ByRef plotData() As LinePlotDataType, ByVal numGroups As Integer, ByRef lineType As LinePlotLineType, ByRef baseLineType As LinePlotLineType, ByRef meta As MetaType, ByRef gr As Graphics)

            Dim fillFormat As FillFormatStructure
            Dim count As Integer
            Dim xValues() As Double
            Dim yValues() As Double
            Dim groupIndex As Integer
            Dim pointIndex As Integer

            Try

                For groupIndex = 1 To numGroups
                    ' The arrays are sized to the full point count so that every kept point fits;
                    ' they are trimmed to the kept count after filtering.
                    ReDim xValues(plotData(groupIndex).NumDataPoints)
                    ReDim yValues(plotData(groupIndex).NumDataPoints)
                    count = 0
                    For pointIndex = 1 To plotData(groupIndex).NumDataPoints
                        With plotData(groupIndex).XYData(pointIndex)
                            If .Censor <= 0 Then
                                If .X <> -1.7E+308 And .Y <> -1.7E+308 Then
                                    count = count + 1
                                    xValues(count) = .X : yValues(count) = .Y
                                End If
                            End If
                        End With
                    Next pointIndex
                    ' Groups with no usable points are skipped, so FillToAxis never receives an
                    ' empty list.
                    If count > 0 Then
                        ' FillToAxis gets the count along with the arrays, and trimming keeps the
                        ' upper bound equal to that count.
                        ReDim Preserve xValues(count), yValues(count)
                        ' The fill style depends on the group index and on both this line's and
                        ' the base line's line styles.
                        fillFormat = AxisHelper.GetFillFormat(groupIndex, lineType.PlotLineShade, lineType.PlotLine.Line, baseLineType.PlotLine.Line)
                        AxisHelper.FillToAxis(lineType.PlotLineShade.FillDirection, count, xValues, yValues, fillFormat, meta, gr)
                    End If
                Next groupIndex
                ' Shrinks the working arrays to a single slot once all groups are drawn.
                ReDim xValues(0), yValues(0)

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Shades the band between each group's upper and lower limit curves. Upper and lower
        ''' points are collected independently, so a point missing only its lower limit still adds
        ''' to the upper curve, and the two curves can differ in length. For example, limits
        ''' (0.95,0.8) and (0.9, missing) give upperCount 2 and lowerCount 1. Only uncensored points
        ''' with an X value count, and exceptions are swallowed as in the line-shade routine.
        ''' </summary>
        Private Sub DrawConfidenceBand(ByRef plotData() As LinePlotDataType, ByVal numGroups As Integer, ByRef lineType As LinePlotLineType, ByRef baseLineType As LinePlotLineType, ByRef meta As MetaType, ByRef gr As Graphics)

            Dim fillFormat As FillFormatStructure
            Dim lowerCount As Integer
            Dim upperCount As Integer
            Dim lowerX() As Double
            Dim upperX() As Double
            Dim lowerY() As Double
            Dim upperY() As Double
            Dim groupIndex As Integer
            Dim pointIndex As Integer

            Try

                For groupIndex = 1 To numGroups
                    ReDim upperX(plotData(groupIndex).NumDataPoints)
                    ReDim lowerX(plotData(groupIndex).NumDataPoints)
                    ReDim upperY(plotData(groupIndex).NumDataPoints)
                    ReDim lowerY(plotData(groupIndex).NumDataPoints)
                    upperCount = 0 : lowerCount = 0
                    For pointIndex = 1 To plotData(groupIndex).NumDataPoints
                        With plotData(groupIndex).XYData(pointIndex)
                            If .Censor <= 0 Then
                                If .X <> -1.7E+308 Then
                                    ' In this single-line If, all three statements after Then run
                                    ' only when the limit is present, so the counter and both
                                    ' arrays move together.
                                    If .Upper <> -1.7E+308 Then upperCount = upperCount + 1 : upperX(upperCount) = .X : upperY(upperCount) = .Upper
                                    If .Lower <> -1.7E+308 Then lowerCount = lowerCount + 1 : lowerX(lowerCount) = .X : lowerY(lowerCount) = .Lower
                                End If
                            End If
                        End With
                    Next pointIndex
                    ' A band is drawn when at least one side has points, so FillBetweenCurves can
                    ' receive one curve with count 0.
                    If upperCount > 0 Or lowerCount > 0 Then
                        ' With a count of 0 these arrays shrink to just the unused slot 0.
                        ReDim Preserve upperX(upperCount), upperY(upperCount)
                        ReDim Preserve lowerX(lowerCount), lowerY(lowerCount)
                        ' SelectFillFormat chooses the band style from the group index, the
                        ' confidence-limit shade and line, and the plot and base line styles.
                        fillFormat = AxisHelper.SelectFillFormat(groupIndex, lineType.CLShade, lineType.CLLine.Line, lineType.PlotLine.Line, baseLineType.PlotLine.Line)
                        AxisHelper.FillBetweenCurves(upperCount, lowerCount, upperX, upperY, lowerX, lowerY, fillFormat, meta, gr)
                    End If
                Next groupIndex
                ReDim upperX(0), lowerX(0), upperY(0), lowerY(0)

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Gives every group of a line the same X, Y and confidence-limit ranges, so separate plots
        ''' of those groups share one set of axes. For each line, the group minimums and maximums
        ''' are folded together through SpecialFunctions.AdjustLimit and then written back to every
        ''' group of that line. Lines do not affect each other, and index 0 is never touched.
        ''' </summary>
        Private Sub NormalizeGroupRanges(ByRef lineData() As LinePlotLineDataType)

            Dim clMax As Double
            Dim xMax As Double
            Dim yMax As Double
            Dim clMin As Double
            Dim xMin As Double
            Dim yMin As Double

            For lineIndex As Integer = 1 To lineData.GetUpperBound(0)
                ' Every line starts again from the missing-value marker, so ranges do not carry
                ' over from the previous line.
                xMin = -1.7E+308 : xMax = -1.7E+308
                yMin = -1.7E+308 : yMax = -1.7E+308
                clMin = -1.7E+308 : clMax = -1.7E+308
                For groupIndex As Integer = 1 To lineData(lineIndex).NumGroups
                    ' Both the minimum and the maximum of each group are fed in, since either one
                    ' can widen the merged range.
                    SpecialFunctions.AdjustLimit(lineData(lineIndex).Groups(groupIndex).XMinMax.Min, xMin, xMax)
                    SpecialFunctions.AdjustLimit(lineData(lineIndex).Groups(groupIndex).XMinMax.Max, xMin, xMax)
                    SpecialFunctions.AdjustLimit(lineData(lineIndex).Groups(groupIndex).YMinMax.Min, yMin, yMax)
                    SpecialFunctions.AdjustLimit(lineData(lineIndex).Groups(groupIndex).YMinMax.Max, yMin, yMax)
                    SpecialFunctions.AdjustLimit(lineData(lineIndex).Groups(groupIndex).CLMinMax.Min, clMin, clMax)
                    SpecialFunctions.AdjustLimit(lineData(lineIndex).Groups(groupIndex).CLMinMax.Max, clMin, clMax)
                Next groupIndex
                ' Ranges are written back only after all groups are read, so no group ever holds a
                ' partly merged range.
                For groupIndex As Integer = 1 To lineData(lineIndex).NumGroups
                    lineData(lineIndex).Groups(groupIndex).XMinMax.Min = xMin : lineData(lineIndex).Groups(groupIndex).XMinMax.Max = xMax
                    lineData(lineIndex).Groups(groupIndex).YMinMax.Min = yMin : lineData(lineIndex).Groups(groupIndex).YMinMax.Max = yMax
                    lineData(lineIndex).Groups(groupIndex).CLMinMax.Min = clMin : lineData(lineIndex).Groups(groupIndex).CLMinMax.Max = clMax
                Next groupIndex
            Next lineIndex

        End Sub

        ''' <summary>
        ''' Writes a description to the panel notes and, when plotCount is positive, prepares the
        ''' plot parameters, registers a new metafile name and renders the plot. A blank description
        ''' is replaced by a default built from string-table text around labels.LabelT.
        ''' metaFileCount and metaFileNames grow by one for each rendered plot and carry over
        ''' between calls. With plotCount 0 only the note is written.
        ''' </summary>
        Private Sub ProcessPlotEntry(ByRef kind As PlotKind, ByRef indPlots As Integer, ByRef plotCount As Integer, ByRef lineData() As LinePlotLineDataType, ByRef labels As LabelSubstitutesType, ByRef metaFileCount As Integer, ByRef metaFileNames() As String, ByRef editIndex As Integer, ByRef inputIndex As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm, ByVal description As String)

            If Trim(description) = "" Then description = StringTable.ReadString(569322) + labels.LabelT + StringTable.ReadString(233913)

            Dim parms As New SpInParmsType
            Dim plotForm As ZENDEZO.KMPlotFrm

            StyleMapper.AppendLine(panel.RichTextBox_Notes, description)
            If plotCount > 0 Then
                parms.Labels = labels.Clone : parms.IndPlots = indPlots
                ' The new name goes in at the incremented count, so names fill indexes
                ' 1..metaFileCount.
                metaFileCount = metaFileCount + 1 : ReDim Preserve metaFileNames(metaFileCount)
                metaFileNames(metaFileCount) = PathHelper.CombinePath(StringTable.ReadString(565293), StringTable.ReadString(565155))
                parms.MetaFileName = metaFileNames(metaFileCount)
                ' A nonzero value in the edit panel object turns on the interactive editor.
                parms.EditInteractive = CInt(panelObjects(editIndex).V(0))
                parms.Formtype = ZENDEZO.Enums._FormType.KMPlotFrm
                parms.GraphicsInitType = 2

                ' The editor opens only when interactive editing is on and GlobalSettings.IsSaved
                ' is false; otherwise the plot is rendered straight from the stored input string.
                If parms.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
                    AppHost.Forms.GetKMPlotForm().Plot.PlotType = kind
                    plotForm = AppHost.Forms.GetKMPlotForm()
                    ' The form receives clones of the parameters and line data, along with the
                    ' input panel object's current string.
                    plotForm.PlotInput.SPL = parms.Clone
                    plotForm.PlotInput.InString = CStr(panelObjects(inputIndex).V(0))
                    plotForm.PlotInput.LineData = lineData.Clone
                    AppHost.Forms.GetKMPlotForm().ShowDialog()
                    ' The string edited in the form is written back to the input panel object only
                    ' when _isLoaded2 is false after the dialog closes.
                    If Not AppHost.Forms.GetKMPlotForm()._isLoaded2 Then panelObjects(inputIndex).V(0) = plotForm.PlotInput.InString
                    AppHost.Forms.GetKMPlotForm().Dispose()
                End If

                ' Rendering follows whether or not the editor was shown, and it uses whatever
                ' string the input panel object now holds.
                Call RunPlotInBackground(kind, parms, lineData, panelObjects(inputIndex).V(0))

            End If

        End Sub

        ''' <summary>
        ''' Builds the plot input from clones of the parameters and line data plus the input string,
        ''' and sets up a plot of the given kind by reading its settings from that string. Both are
        ''' then passed to RenderPlot with a new BackgroundWorker. A string edited in the
        ''' interactive form therefore takes effect here.
        ''' </summary>
        Private Sub RunPlotInBackground(ByRef kind As PlotKind, ByRef parms As SpInParmsType, ByRef lineData() As LinePlotLineDataType, ByRef inString As String)

            Dim plotIn As New KMPlotInType
            Dim plot As New KMPlotType
            Dim worker As New ComponentModel.BackgroundWorker

            plotIn.SPL = parms.Clone : plotIn.LineData = lineData.Clone : plotIn.InString = inString
            plot.PlotType = kind : plot.ReadFromString(inString)

            Call RenderPlot(plotIn, plot, worker)

        End Sub

        ''' <summary>
        ''' Appends one point to a group and widens the group's ranges with it. XYData is 1-based
        ''' and grows with 30 spare slots: the first point raises NumDataPoints to 1, which exceeds
        ''' upper bound 0, so the array becomes 0..31, and the 32nd point grows it to 0..62.
        ''' Inactive points are stored but do not change any range.
        ''' </summary>
        Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByVal lower As Double, ByVal upper As Double, ByVal censor As Integer, ByVal atRisk As Integer, ByVal numCensored As Integer, ByVal numFailed As Integer, ByRef data As LinePlotDataType, Optional ByVal active As Boolean = True)

            ' On a group's first point, the array is cut to slot 0 and each range is set to an
            ' inverted, empty range (Min at the top and Max at the bottom of the Double scale).
            If data.NumDataPoints = 0 Then
                ReDim Preserve data.XYData(0)
                data.XMinMax.Min = 1.7E+308 : data.XMinMax.Max = -1.7E+308
                data.YMinMax.Min = 1.7E+308 : data.YMinMax.Max = -1.7E+308
                data.CLMinMax.Min = 1.7E+308 : data.CLMinMax.Max = -1.7E+308
            End If
            data.NumDataPoints = data.NumDataPoints + 1
            ' The array grows only when the new index passes the upper bound, so most calls skip
            ' the ReDim.
            If data.NumDataPoints > data.XYData.GetUpperBound(0) Then ReDim Preserve data.XYData(data.NumDataPoints + 30)
            data.XYData(data.NumDataPoints).X = x : data.XYData(data.NumDataPoints).Y = y
            data.XYData(data.NumDataPoints).Lower = lower : data.XYData(data.NumDataPoints).Upper = upper
            data.XYData(data.NumDataPoints).Censor = censor : data.XYData(data.NumDataPoints).AtRisk = atRisk
            data.XYData(data.NumDataPoints).NumCensored = numCensored : data.XYData(data.NumDataPoints).NumFailed = numFailed
            data.XYData(data.NumDataPoints).PointActive = active
            If active = True Then
                SpecialFunctions.AdjustLimit(x, data.XMinMax.Min, data.XMinMax.Max)
                SpecialFunctions.AdjustLimit(y, data.YMinMax.Min, data.YMinMax.Max)
                ' Lower and upper limits share the single CLMinMax range, which therefore spans
                ' the whole band.
                SpecialFunctions.AdjustLimit(lower, data.CLMinMax.Min, data.CLMinMax.Max)
                SpecialFunctions.AdjustLimit(upper, data.CLMinMax.Min, data.CLMinMax.Max)
            End If

        End Sub

        ''' <summary>
        ''' Adds an active point with limits and a censor flag, passing -1 for the at-risk, censored
        ''' and failed counts.
        ''' </summary>
        Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByVal lower As Double, ByVal upper As Double, ByVal censor As Integer, ByRef data As LinePlotDataType)
            AddDataPoint(x, y, lower, upper, censor, -1, -1, -1, data, True)
        End Sub

        ''' <summary>
        ''' Adds an active, uncensored point without limits; both limits get the missing-value
        ''' marker, which the band routine skips.
        ''' </summary>
        Friend Sub AddDataPoint(ByVal x As Double, ByVal y As Double, ByRef data As LinePlotDataType)
            AddDataPoint(x, y, -1.7E+308, -1.7E+308, 0, -1, -1, -1, data, True)
        End Sub

        ''' <summary>
        ''' Exports one plot per group, each labelled with that group's entry in groupLabels,
        ''' indexed 1..numGroups. Ranges are merged first so that all plots share axes. Before each
        ''' plot, every line keeps only the current group's points by setting the other groups'
        ''' counts to 0. The points stay in place and all counts are restored at the end. labels is
        ''' changed by reference and keeps the last group's LabelZ and TextLabel2.
        ''' </summary>
        Friend Sub ExportGroupedPlots(ByRef kind As PlotKind, ByRef plotCount As Integer, ByRef numGroups As Integer, ByRef lineData() As LinePlotLineDataType, ByRef labels As LabelSubstitutesType, ByRef inputIndex As Integer, ByRef editIndex As Integer, ByRef metaFileCount As Integer, ByRef metaFileNames() As String, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm, ByVal groupLabels() As String, Optional ByVal title As String = "")

            Dim plotName As String
            Dim counts(,) As Integer
            Dim numLines As Integer = lineData.GetUpperBound(0)

            ' lineData is 1-based, so an upper bound below 1 means there are no lines.
            If numLines < 1 Then Exit Sub
            ' transpose array
            Call NormalizeGroupRanges(lineData)
            ' counts(group, line) holds the original point counts, indexed group first, which is
            ' the reverse of lineData's nesting.
            ReDim counts(numGroups, numLines)
            For groupIndex As Integer = 1 To numGroups
                For lineIndex As Integer = 1 To numLines
                    counts(groupIndex, lineIndex) = lineData(lineIndex).Groups(groupIndex).NumDataPoints
                Next lineIndex
            Next groupIndex

            For groupIndex As Integer = 1 To numGroups
                ' insert group number into name
                plotName = StringTable.ReadString(569322) + labels.LabelT + StringTable.ReadString(569341) & groupIndex
                plotName = ListSamples.ReplaceIgnoreCase(plotName, StringTable.ReadString(569374), StringTable.ReadString(131610))
                labels.LabelZ = groupLabels(groupIndex)
                labels.TextLabel2 = title
                ' The group heading and label are appended to the title only when both are
                ' non-empty; Trim then removes surrounding spaces, for example when title is
                ' empty.
                If labels.GroupLabel <> "" And labels.LabelZ <> "" Then labels.TextLabel2 = labels.TextLabel2 & StringTable.ReadString(200780) & labels.GroupLabel & StringTable.ReadString(566560) & labels.LabelZ
                labels.TextLabel2 = Trim(labels.TextLabel2)
                For lineIndex As Integer = 1 To numLines
                    With lineData(lineIndex).Groups(groupIndex)
                        ' Restores this group's count, which an earlier iteration set to 0.
                        .NumDataPoints = counts(groupIndex, lineIndex)
                        For otherGroup As Integer = 1 To numGroups
                            If otherGroup <> groupIndex Then lineData(lineIndex).Groups(otherGroup).NumDataPoints = 0
                        Next otherGroup
                    End With
                Next lineIndex
                ' Passes 1 for indPlots, whereas the single-plot exports pass 0.
                Call ProcessPlotEntry(kind, 1, plotCount, lineData, labels, metaFileCount, metaFileNames, editIndex, inputIndex, panelObjects, panel, plotName)
            Next groupIndex

            ' Restores every count so callers see the full data again; without this step every
            ' group except the last would stay empty.
            For groupIndex As Integer = 1 To numGroups
                For lineIndex As Integer = 1 To numLines
                    With lineData(lineIndex).Groups(groupIndex)
                        .NumDataPoints = counts(groupIndex, lineIndex)
                    End With
                Next lineIndex
            Next groupIndex

        End Sub

        ''' <summary>
        ''' Performs the same per-group export as ExportGroupedPlots, except that each plot's group
        ''' label comes from that group's Label in the first line. lineData(1) must therefore hold
        ''' numGroups groups.
        ''' </summary>
        Friend Sub ExportTransposedPlots(ByRef kind As PlotKind, ByRef plotCount As Integer, ByRef numGroups As Integer, ByRef lineData() As LinePlotLineDataType, ByRef labels As LabelSubstitutesType, ByRef inputIndex As Integer, ByRef editIndex As Integer, ByRef metaFileCount As Integer, ByRef metaFileNames() As String, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm, Optional ByVal title As String = "")

            Dim plotName As String
            Dim counts(,) As Integer
            Dim numLines As Integer = lineData.GetUpperBound(0)

            If numLines < 1 Then Exit Sub

            ' transpose array
            Call NormalizeGroupRanges(lineData)
            ReDim counts(numGroups, numLines)
            For groupIndex As Integer = 1 To numGroups
                For lineIndex As Integer = 1 To numLines
                    counts(groupIndex, lineIndex) = lineData(lineIndex).Groups(groupIndex).NumDataPoints
                Next lineIndex
            Next groupIndex

            For groupIndex As Integer = 1 To numGroups
                ' insert group number into name
                plotName = StringTable.ReadString(569322) + labels.LabelT + StringTable.ReadString(569341) & groupIndex
                plotName = ListSamples.ReplaceIgnoreCase(plotName, StringTable.ReadString(569374), StringTable.ReadString(131610))
                labels.LabelZ = lineData(1).Groups(groupIndex).Label
                labels.TextLabel2 = title
                If labels.GroupLabel <> "" And labels.LabelZ <> "" Then labels.TextLabel2 = labels.TextLabel2 & StringTable.ReadString(200780) & labels.GroupLabel & StringTable.ReadString(566560) & labels.LabelZ
                labels.TextLabel2 = Trim(labels.TextLabel2)
                For lineIndex As Integer = 1 To numLines
                    With lineData(lineIndex).Groups(groupIndex)
                        .NumDataPoints = counts(groupIndex, lineIndex)
                        For otherGroup As Integer = 1 To numGroups
                            If otherGroup <> groupIndex Then lineData(lineIndex).Groups(otherGroup).NumDataPoints = 0
                        Next otherGroup
                    End With
                Next lineIndex
                Call ProcessPlotEntry(kind, 1, plotCount, lineData, labels, metaFileCount, metaFileNames, editIndex, inputIndex, panelObjects, panel, plotName)
            Next groupIndex

            ' Restoring every count here matters for the same reason as in the grouped export: the
            ' caller's line data would otherwise show only the last group.
            For groupIndex As Integer = 1 To numGroups
                For lineIndex As Integer = 1 To numLines
                    With lineData(lineIndex).Groups(groupIndex)
                        .NumDataPoints = counts(groupIndex, lineIndex)
                    End With
                Next lineIndex
            Next groupIndex

        End Sub

        ''' <summary>
        ''' Exports all groups and lines as one plot. LabelZ is cleared so no group label applies,
        ''' the title goes into TextLabel2, and the name uses a different string-table prefix from
        ''' the per-group exports. Counts and ranges are passed as they are, without merging.
        ''' </summary>
        Friend Sub ExportSinglePlot(ByRef kind As PlotKind, ByRef plotCount As Integer, ByRef lineData() As LinePlotLineDataType, ByRef labels As LabelSubstitutesType, ByRef inputIndex As Integer, ByRef editIndex As Integer, ByRef metaFileCount As Integer, ByRef metaFileNames() As String, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm, Optional ByVal title As String = "")

            labels.LabelZ = "" : labels.TextLabel2 = title

            Dim plotName As String = StringTable.ReadString(569393) + labels.LabelT + StringTable.ReadString(233913)

            plotName = ListSamples.ReplaceIgnoreCase(plotName, StringTable.ReadString(569374), StringTable.ReadString(131610))
            Call ProcessPlotEntry(kind, 0, plotCount, lineData, labels, metaFileCount, metaFileNames, editIndex, inputIndex, panelObjects, panel, plotName)

        End Sub

        ''' <summary>
        ''' Exports one plot like ExportSinglePlot but leaves labels untouched, so LabelZ and
        ''' TextLabel2 from an earlier export still apply.
        ''' </summary>
        Friend Sub ExportSinglePlotNoLabel(ByRef kind As PlotKind, ByRef plotCount As Integer, ByRef lineData() As LinePlotLineDataType, ByRef labels As LabelSubstitutesType, ByRef inputIndex As Integer, ByRef editIndex As Integer, ByRef metaFileCount As Integer, ByRef metaFileNames() As String, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)

            Dim plotName As String = StringTable.ReadString(569322) + labels.LabelT + StringTable.ReadString(233913)

            plotName = ListSamples.ReplaceIgnoreCase(plotName, StringTable.ReadString(569374), StringTable.ReadString(131610))
            Call ProcessPlotEntry(kind, 0, plotCount, lineData, labels, metaFileCount, metaFileNames, editIndex, inputIndex, panelObjects, panel, plotName)

        End Sub

    End Module

End Namespace
