' Builds a grouped curve report. It reads the Y, X and optional grouping factors from the panel
' objects and gathers one observation per row and Y variable. Within each group it averages Y over
' tied X values, then measures the area between the curve and a baseline, the peak Y, and the X
' range. It can then show a scatter plot, a summary table and a data listing. LoadChartData calls
' the private methods in order, and they share all their working data through the class fields.
' CalculateGroupCurves must run first, because the plot, summary and listing read the point and
' per-group arrays that it fills.
Namespace Reporting
	Friend NotInheritable Class PlotDataBuilder
		''' <summary>
		''' Per-group results, indexed 1 to numGroups like maxY, xAtMax, minX, maxX and
		''' groupPointCount; slot 0 is left unused.
		''' </summary>
		Dim areaUnderCurve As Double()
		Dim obsGroup As Integer()
		Dim baseline As Double
		Dim groupValues As Object()
		Dim groupFactors As Factors.FactorType()
		Dim groupVarNo As Integer
		Dim tieCount As Double
		Dim auxLabels As String()
		Dim decimalFormat As Integer
		Dim capacity As Integer
		Dim formatTag As Object
		Dim errorMessage As String
		Dim panel As ZENDEZO.PanelFrm
		Dim groupPointCount As Integer()
		Dim groupLabel As String
		''' <summary>
		''' Group number (1 to numGroups) of each averaged point in pointX and pointY; it also
		''' indexes groupNames in WriteDataList.
		''' </summary>
		Dim pointGroup As Integer()
		Dim groupNames As String()
		Dim groupIndex As Integer
		Dim report As Reporting2.HeType
		Dim k As Integer
		Dim row As Integer
		Dim idx As Integer
		Dim lastX As Double
		Dim lineCount As Integer
		Dim maxVarNo As Integer
		Dim rowCount As Integer
		Dim blockCount As Integer
		Dim numGroupFactors As Integer
		Dim numGroups As Integer
		Dim missingCount As Integer
		Dim plotIndex As Integer
		Dim numPoints As Integer
		Dim numVars As Integer
		Dim numXFactors As Integer
		Dim numYFactors As Integer
		Dim panelObjs As Reporting2.PanelObjType()
		Dim cells As Object()
		Dim titleFlag As Integer
		Dim pointIndex As Integer
		Dim obsCount As Integer
		Dim groupPoints As Integer
		Dim extraNames As String()
		Dim procStrings As String()
		Dim rulers As Reporting2.RulerType()
		Dim sectionCount As Integer
		Dim sectionList As Reporting2.SectionListType()
		Dim showStats As Integer
		Dim showList As Integer
		Dim showPlot As Integer
		Dim spareText As String
		Dim ySum As Double
		Dim spareFlag As Short
		Dim valueLabelMode As Integer
		Dim varLabelMode As Integer
		Dim allFactors As Factors.FactorType()
		Dim valueTypes As Values.ValueType()
		Dim captionList As String()
		Dim pointX As Double()
		Dim obsX As Double()
		Dim groupX As Double()
		Dim x1 As Double
		Dim x2 As Double
		Dim xLabel As String
		Dim maxX As Double()
		Dim minX As Double()
		Dim xPosition As Integer
		Dim rowData As Object()
		Dim xFactors As Factors.FactorType()
		Dim xVarNo As Integer
		Dim currentX As Double
		Dim xAtMax As Double()
		Dim pointY As Double()
		Dim obsY As Double()
		Dim groupY As Double()
		Dim y1 As Double
		Dim y2 As Double
		Dim yLabel As String
		Dim maxY As Double()
		Dim spareValue As Double
		Dim yFactors As Factors.FactorType()
		Dim yVarNo As Integer
		Dim currentY As Double
		''' <summary>
		''' The arrays are sized one larger than needed because every consumer indexes from 1.
		''' </summary>
		Public Sub New()
			rulers = New Reporting2.RulerType(12) {}
			sectionList = New Reporting2.SectionListType(1) {}
			captionList = New String(3) {}
		End Sub
		''' <summary>
		''' Validation failures jump to L2, which shows the message and returns without
		''' RestoreOutputView. Runtime errors go through L1, which reports them and then resumes at
		''' L0 so the output view and cursor are still restored.
		''' </summary>
		Friend Sub LoadChartData(ByRef procId As Integer, ByRef objects As Reporting2.PanelObjType(), ByRef form As ZENDEZO.PanelFrm)
			panelObjs = objects
			panel = form
			AutoReportModule.InitRuler(report.TitleRuler)
			Cursor.Current = Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0

			On Error GoTo L1
			InitializeRulers()
			StringTables2.LoadStringTable(procId, procStrings)
			baseline = SpecialFunctions.ToDouble2(panelObjs(4).V(0))
			ListSamples.LoadDefaultSizes(varLabelMode, valueLabelMode)
			yFactors = New Factors.FactorType(1) {}
			ProcDataHelpers.InitializeFactors(panelObjs(1).V(0), 0, 0, numYFactors, yFactors)
			' At least one Y variable is required.
			If numYFactors < 1 Then
				errorMessage = StringTable.ReadString(937102)
				GoTo L2
			End If
			xFactors = New Factors.FactorType(1) {}
			ProcDataHelpers.InitializeFactors(panelObjs(2).V(0), 0, 0, numXFactors, xFactors)
			' Exactly one X variable is required.
			If numXFactors <> 1 Then
				errorMessage = StringTable.ReadString(937157)
				GoTo L2
			End If
			groupFactors = New Factors.FactorType(1) {}
			ProcDataHelpers.InitializeFactors(panelObjs(3).V(0), 0, 0, numGroupFactors, groupFactors)
			' At most one grouping variable is allowed.
			If numGroupFactors > 1 Then
				errorMessage = StringTable.ReadString(937248)
				GoTo L2
			End If
			' Grouping and several Y variables exclude each other, because with several Y
			' variables each Y column becomes its own group.
			If numGroupFactors > 0 And numYFactors > 1 Then
				errorMessage = StringTable.ReadString(937347)
				GoTo L2
			End If
			' allFactors holds the group factor first, then X, then the Y factors, and numVars is
			' reset to count them in. With a group, X is in slot 2 and the Ys in slots 3 and up;
			' without one, X is in slot 1. CalculateGroupCurves relies on Y number k being at
			' xPosition + k.
			numVars = numYFactors + numXFactors + numGroupFactors
			allFactors = New Factors.FactorType(numVars) {}
			numVars = 0
			For k = 1 To numGroupFactors
				numVars = numVars + 1
				allFactors(numVars) = CType(groupFactors(k).Clone, Factors.FactorType)
			Next
			For k = 1 To numXFactors
				numVars = numVars + 1
				xPosition = numVars
				allFactors(numVars) = CType(xFactors(k).Clone, Factors.FactorType)
			Next
			For k = 1 To numYFactors
				numVars = numVars + 1
				allFactors(numVars) = CType(yFactors(k).Clone, Factors.FactorType)
			Next
			titleFlag = 0
			GlobalSettings.CurrentSheetFormat.ExtraRows = 100
			ChartHelpers.PollForCancel()
			AutoReportModule.ResetDocumentState(report)
			showList = CInt(panelObjs(10).V(0))
			showPlot = CInt(panelObjs(11).V(0))
			showStats = CInt(panelObjs(9).V(0))
			decimalFormat = CInt(panelObjs(8).V(0))
			' A panel option of 1 becomes format 0 and any other value becomes 2; the result is
			' passed as the format of every numeric cell.
			If decimalFormat = 1 Then
				decimalFormat = 0
			Else
				decimalFormat = 2
			End If
			CalculateGroupCurves()
			' CalculateGroupCurves sets errorMessage when no usable rows or observations exist, so
			' nothing is plotted or listed.
			If Len(errorMessage) > 0 Then
				GoTo L2
			End If
			ChartHelpers.PollForCancel()
			If showPlot <> 0 Then
				ShowScatterPlot()
			End If
			SetReportTitles()
			ChartHelpers.PollForCancel()
			If showStats <> 0 Then
				WriteSummaryStats()
			End If
			If showList <> 0 Then
				WriteDataList()
			End If
			ChartHelpers.PollForCancel()
			' plotIndex is only set by the scatter plot dialog, so the plot section is synced only
			' when a plot was produced.
			If plotIndex > 0 Then
				report.FirstSectionTitle = 1
				report.PictureSizeFlag = 1
				AutoReportModule.SyncState(plotIndex, procStrings(4), 4, 4, 1, captionList, sectionCount, procStrings, rulers, sectionList, report)
			End If
			ChartHelpers.PollForCancel()
			AutoReportModule.ReadSectionList(0, sectionCount, sectionList, procStrings)
			panel.BuildProcSettingsReport(1, report)
L0:
			AutoReportModule.RestoreOutputView(True)
			Cursor.Current = Cursors.Default
			Exit Sub
L1:
			Cursor.Current = Cursors.Default
			SeriesModule.ShowErrorMessage()
			Resume L0
L2:
			Cursor.Current = Cursors.Default
			SeriesModule.ShowFatalMessage(errorMessage)
		End Sub
		''' <summary>
		''' Each averaged point becomes one plot row with weight 1, labelled by its running number
		''' and carrying its group number. The note line is written even when there are no points.
		''' </summary>
		Private Sub ShowScatterPlot()
			Dim parms As LegendStructures.SpInParmsType
			Dim plotArray() As LegendStructures.PlotArrayType
			Dim g As Integer
			With panel
				StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(937464))
			End With
			If numPoints < 1 Then
				Exit Sub
			End If
			With parms
				.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
				.VariableLabels = varLabelMode
				.EditInteractive = CInt(panelObjs(19).V(0))
				.Overlay = 0
				.NumGroups = numGroups
				ReDim .GroupName(.NumGroups)
				For g = 1 To .NumGroups
					.GroupName(g) = groupNames(g)
				Next
				.Labels.XVar = xLabel
				.Labels.YVar = yLabel
				.Labels.LabelT = StringTable.ReadString(935230) & .Labels.XVar & StringTable.ReadString(536181) & .Labels.YVar
				.DataLabelVar = 0
				.Labels.LabelX = .Labels.XVar
				.Labels.LabelY = .Labels.YVar
				.Labels.TextLabel1 = ""
				.Labels.TextLabel2 = ""
				.Labels.GroupLabel = groupLabel
				.OutMsg = .Labels.LabelT
				.Labels.LoadVariableInfo(xVarNo, 0, 0)
				With panelObjs(18)
					parms.PlotSubType = .PlotSubType
					parms.ShowRadiusPct = .ShowRadiusPct
					parms.ShowAlpha = .ShowAlpha
					parms.ShowNoInt = .ShowNoInt
				End With
				.NumRows = numPoints
				' plotArray is 1-based, so slot 0 stays empty.
				ReDim plotArray(.NumRows)
				idx = 0
				For row = 1 To numPoints
					idx = idx + 1
					With plotArray(idx)
						.Text = row.ToString
						.W = 1
						.F = 1
						.X = pointX(row)
						.Y = pointY(row)
						.Group = pointGroup(row)
					End With
				Next
				If idx > 0 Then
					.NumRows = idx
					PlotRenderer3.ShowScatterPlotDialog(parms, plotArray, plotIndex, captionList, panelObjs(18).V(0), panel)
				End If
			End With
		End Sub
		''' <summary>
		''' The ruler, title and column headers are written only before the first row. With no
		''' points nothing is listed, but the keep-together layout is still applied.
		''' </summary>
		Private Sub WriteDataList()
			lineCount = 0
			For row = 1 To numPoints
				If lineCount = 0 Then
					AutoReportModule.ApplyRulerJustifications(rulers(2), report)
					AutoReportModule.SetReportTitleOnly(procStrings(3), 0, report)
					AutoReportModule.Invoke(groupLabel, 0, xLabel, 0, yLabel, 0, report)
				End If
				cells = New Object(3) {}
				' Each line shows the point's group name, X and Y; pointGroup maps the point to
				' its name.
				cells(1) = groupNames(pointGroup(row))
				cells(2) = pointX(row)
				cells(3) = pointY(row)
				AutoReportModule.AppendValues(cells(1), 0, cells(2), decimalFormat, cells(3), decimalFormat, report, "", 0)
				lineCount += 1
			Next
			AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		''' <summary>
		''' Writes one row per group, with two header lines before the first: the area under the
		''' curve, the peak Y, the X at the peak, the minimum and maximum X, and the number of
		''' averaged points.
		''' </summary>
		Private Sub WriteSummaryStats()
			lineCount = 0
			For row = 1 To numGroups
				If lineCount = 0 Then
					AutoReportModule.ApplyRulerJustifications(rulers(3), report)
					' The title includes the baseline that the area is measured against.
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(937493) & CStr(baseline), 0, report)
					AutoReportModule.Invoke("", 0, StringTable.ReadString(937552), 0, yLabel, 0, xLabel & StringTable.ReadString(937573), 0, xLabel, 0, xLabel, 0, report)
					AutoReportModule.Invoke(groupLabel, 0, StringTable.ReadString(305304), 0, StringTable.ReadString(818551), 0, StringTable.ReadString(937580), 0, StringTable.ReadString(526372), 0, StringTable.ReadString(818551), 0, StringTable.ReadString(623568), 0, report)
				End If
				cells = New Object(7) {}
				cells(1) = groupNames(row)
				cells(2) = areaUnderCurve(row)
				cells(3) = maxY(row)
				cells(4) = xAtMax(row)
				cells(5) = minX(row)
				cells(6) = maxX(row)
				cells(7) = groupPointCount(row)
				AutoReportModule.AppendValues(cells(1), 0, cells(2), decimalFormat, cells(3), decimalFormat, cells(4), decimalFormat, cells(5), decimalFormat, cells(6), decimalFormat, cells(7), decimalFormat, report, "", 0)
				lineCount += 1
			Next
			AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		''' <summary>
		''' Sorts all observations by X, then walks them once per group, merging runs of equal X
		''' into one point with the mean Y. From these points it computes each group's statistics.
		''' </summary>
		Private Sub CalculateGroupCurves()
			Dim order() As Integer
			With panel
				StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(825778))
			End With
			xLabel = ProcDataHelpers.GetVarDisplayName(xFactors(1), varLabelMode, 0)
			' With a grouping variable, the groups are its break values, compared as text. Without
			' one, each Y variable is its own group and the Y label is generic.
			If numGroupFactors > 0 Then
				groupVarNo = groupFactors(1).Var.VarNo
				groupFactors(1).Var.InternalType = ZENDEZO.Enums._InternalType.Text
				numGroups = CellClassifier.GetBreakValues(groupVarNo, groupValues)
				groupLabel = ProcDataHelpers.GetVarDisplayName(groupFactors(1), varLabelMode, 0)
				groupNames = New String(numGroups) {}
				For k = 1 To numGroups
					groupNames(k) = ProcDataHelpers.FormatValue(groupValues(k), groupFactors(1), valueLabelMode, 0, "", formatTag)
				Next
				yLabel = ProcDataHelpers.GetVarDisplayName(yFactors(1), varLabelMode, 0)
			Else
				yLabel = StringTable.ReadString(306735)
				groupLabel = StringTable.ReadString(853657)
				numGroups = numYFactors
				groupNames = New String(numGroups) {}
				For k = 1 To numGroups
					groupNames(k) = ProcDataHelpers.GetVarDisplayName(yFactors(k), varLabelMode, 0)
				Next
			End If
			xVarNo = xFactors(1).Var.VarNo
			valueTypes = New Values.ValueType(numVars) {}
			maxVarNo = 0
			For k = 1 To numVars
				valueTypes(k).VarNo = allFactors(k).Var.VarNo
				If maxVarNo < valueTypes(k).VarNo Then
					maxVarNo = valueTypes(k).VarNo
				End If
			Next
			' groupVarNo is set only when a grouping factor exists, and that factor sits in slot 1
			' of valueTypes.
			If groupVarNo > 0 Then
				valueTypes(1).InternalType = ZENDEZO.Enums._InternalType.Text
			End If
			rowCount = ProcDataHelpers.GetNonEmptyRowCount()
			If rowCount = 0 Then
				errorMessage = StringTable.ReadString(825010)
				Exit Sub
			End If
			rowData = New Object(maxVarNo) {}
			' Each row yields at most one observation per Y variable, so rowCount * numYFactors is
			' the starting size; the 1000-slot growth below covers any overflow.
			capacity = rowCount * numYFactors
			obsX = New Double(capacity) {}
			obsY = New Double(capacity) {}
			obsGroup = New Integer(capacity) {}
			obsCount = 0
			For row = 1 To rowCount
				If FilterEvaluator.CanShowRow(row, True) Then
					ProcDataHelpers.LoadRowValuesOrBlank(row, numVars, valueTypes, rowData, missingCount)
					' Rows where every variable is missing are skipped.
					If missingCount <> numVars Then
						groupIndex = 1
						' With a grouping variable, the row's group is found by matching its value
						' against the break values. A missing or unmatched value leaves groupIndex
						' at 0, which drops the row.
						If groupVarNo > 0 And numYFactors = 1 Then
							groupIndex = 0
							If Not valueTypes(1).IsMissing Then
								For k = 1 To numGroups
									If DuplicateChecker.ValuesEqual(Values.DataKind.Secondary, rowData(groupVarNo), groupValues(k)) Then
										groupIndex = k
										Exit For
									End If
								Next
							End If
						End If
						' A missing X drops the whole row. A missing Y, checked below, drops only
						' that Y's observation.
						If groupIndex > 0 AndAlso Not valueTypes(xPosition).IsMissing Then
							For k = 1 To numYFactors
								' With several Y variables, the Y's position becomes the group, so
								' Y number 2 goes to group 2.
								If numYFactors > 1 Then
									groupIndex = k
								End If
								yVarNo = yFactors(k).Var.VarNo
								If Not valueTypes(xPosition + k).IsMissing Then
									obsCount = obsCount + 1
									If capacity < obsCount Then
										capacity = capacity + 1000
										ReDim Preserve obsX(capacity), obsY(capacity), obsGroup(capacity)
									End If
									obsX(obsCount) = CDbl(rowData(xVarNo))
									obsGroup(obsCount) = groupIndex
									obsY(obsCount) = CDbl(rowData(yVarNo))
								End If
							Next
						End If
					End If
				End If
			Next
			numPoints = obsCount
			If obsCount = 0 Then
				errorMessage = StringTable.ReadString(825010)
				Exit Sub
			End If
			ReDim Preserve obsX(numPoints), obsY(numPoints), obsGroup(numPoints)
			ReDim order(numPoints)
			' order receives the observation indices in sorted X order, so tied X values sit next
			' to each other; the tie merging below needs this.
			ArraySorter.ArgSortDoubles(numPoints, obsX, order)
			ReDim pointX(numPoints), pointY(numPoints), pointGroup(numPoints), areaUnderCurve(numGroups), maxY(numGroups), xAtMax(numGroups), maxX(numGroups), minX(numGroups), groupPointCount(numGroups)
			' obsCount is reused as the running output index across all groups, so each group's
			' averaged points are stored contiguously in pointX, pointY and pointGroup.
			obsCount = 0
			For groupIndex = 1 To numGroups
				' The very low sentinel and the zero tieCount keep the first observation from
				' flushing an empty run.
				lastX = -1.7E+308
				tieCount = 0
				ySum = 0
				groupX = New Double(numPoints) {}
				groupY = New Double(numPoints) {}
				blockCount = 0
				groupPoints = 0
				For row = 1 To numPoints
					idx = order(row)
					If groupIndex = obsGroup(idx) Then
						currentX = obsX(idx)
						currentY = obsY(idx)
						' A new X closes the previous run, which is stored as its mean Y. For
						' example, group observations (1,2), (1,4), (3,5) become the points (1,3)
						' and (3,5).
						If currentX <> lastX AndAlso tieCount > 0.0R Then
							obsCount = obsCount + 1
							groupPoints = groupPoints + 1
							pointY(obsCount) = ySum / tieCount
							pointX(obsCount) = lastX
							groupX(groupPoints) = pointX(obsCount)
							groupY(groupPoints) = pointY(obsCount)
							pointGroup(obsCount) = groupIndex
							ySum = 0.0R
							tieCount = 0.0R
						End If
						lastX = currentX
						ySum += currentY
						tieCount += 1.0R
					End If
				Next
				' Flushes the final run. currentX equals lastX at this point, because the last
				' matching observation set both.
				If tieCount > 0.0R Then
					obsCount = obsCount + 1
					groupPoints = groupPoints + 1
					pointY(obsCount) = ySum / tieCount
					pointX(obsCount) = currentX
					pointGroup(obsCount) = groupIndex
					groupX(groupPoints) = pointX(obsCount)
					groupY(groupPoints) = pointY(obsCount)
				End If
				' The statistics start from the last point, and the loop covers every other point
				' as x1, so all points are compared. A group with no observations gets zeros from
				' the fresh groupX and groupY slot 0. For the peak, the last point wins when it
				' equals the maximum; otherwise the earliest point reaching the maximum wins.
				areaUnderCurve(groupIndex) = 0.0R
				xAtMax(groupIndex) = groupX(groupPoints)
				maxY(groupIndex) = groupY(groupPoints)
				groupPointCount(groupIndex) = groupPoints
				minX(groupIndex) = groupX(groupPoints)
				maxX(groupIndex) = groupX(groupPoints)
				For pointIndex = 1 To groupPoints - 1
					x1 = groupX(pointIndex)
					x2 = groupX(pointIndex + 1)
					y1 = groupY(pointIndex)
					If y1 > maxY(groupIndex) Then
						maxY(groupIndex) = y1
						xAtMax(groupIndex) = x1
					End If
					If x1 > maxX(groupIndex) Then
						maxX(groupIndex) = x1
					End If
					If x1 < minX(groupIndex) Then
						minX(groupIndex) = x1
					End If
					y2 = groupY(pointIndex + 1)
					' Uses the trapezoid rule against the baseline. For example, with baseline 1
					' and points (1,3) and (3,5), the area is 0.5 * 2 * (3 + 5 - 2) = 6. Stretches
					' below the baseline subtract from the area.
					areaUnderCurve(groupIndex) += 0.5R * (x2 - x1) * (y1 + y2 - (baseline + baseline))
				Next
			Next
			' From here on, numPoints counts the averaged points rather than the raw observations.
			numPoints = obsCount
			obsGroup = Nothing
			obsX = Nothing
			obsY = Nothing
		End Sub
		''' <summary>
		''' Fills the report header with the procedure title, a fixed label and the X variable name.
		''' </summary>
		Private Sub SetReportTitles()
			titleFlag = 1
			With GlobalSettings.CurrentSheetFormat
				.Anchored = 0
			End With
			With report.Ptt
				.Title = procStrings(1)
				.Line1a = StringTable.ReadString(716074)
				.Line1b = xLabel
			End With
			With GlobalSettings.CurrentSheetFormat
				.ActiveFlag = 0
			End With
		End Sub
		''' <summary>
		''' Ruler 2 is applied by WriteDataList and ruler 3 by WriteSummaryStats, whose seven
		''' columns match ruler 3's seven tab stops.
		''' </summary>
		Private Sub InitializeRulers()
			AutoReportModule.SetTabs(rulers(1), 4, 0.5, 2.5, 4.5, 6.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
			AutoReportModule.SetTabs(rulers(2), 5, 0.5, 2.0R, 3.25, 4.5, 4.75, 0.0R, 0.0R, 0, 1, 1, 1, 0, 0, 0)
			AutoReportModule.SetTabs(rulers(3), 7, 0.5, 2.0R, 3.0R, 4.0R, 5.0R, 6.0R, 6.5, 0, 1, 1, 1, 1, 1, 1)
		End Sub
	End Class
End Namespace
