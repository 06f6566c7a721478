' Builds the grouped-plot pages of a Deming regression report. It writes group headings and
' subtitle lines, resets the shared plot parameters and axis labels from the regression settings,
' and draws per-group Deming, difference, residual and panel plots. WriteGroupedPlots and
' WriteGroupPanel both call ApplyPlotDefaults first, because it resets _plotParams, _axisLabels,
' _yColumn and _columnCount, which BuildDemingGroupPlot then reads. Each section ends by passing
' its counter, titles, captions, rulers and section lists to AutoReportModule.SyncState, along
' with the shared _htmlReportState.
Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

#Region "Dimensions"

#End Region 'Dimensions


#Region "Methods"

	''' <summary>
	''' Sets the section title to a fixed heading and emits three rows through
	''' AutoReportModule.Invoke. In the first row, the final text is filled only for weighted
	''' regression.
	''' </summary>
	Private Sub WriteGroupHeader3(ByVal groupNo As Integer)

		Dim heading As String = StringTable.ReadString(14010)
		Dim groupText As String
		' With one grouping level or none, the suffix stays empty and GroupingLabels is never
		' read. Otherwise the suffix adds the grouping variable name and the quoted label for
		' groupNo.
		If _regressionSettings.NumGroupingLevels <= 1 Then
			groupText = ""
		Else
			groupText = StringTable.ReadString(938334) + _groupVarName + StringTable.ReadString(566560) + ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupNo)), False)
		End If

		AutoReportModule.SetReportTitleOnly(heading + groupText, 0, _htmlReportState)

		AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(1031754), 0, StringTable.ReadString(1031771), 0, StringTable.ReadString(1031788), 0, If(_regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted, StringTable.ReadString(1029120), ""), 0, _htmlReportState)
		AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(1031809), 0, StringTable.ReadString(1031830), 0, _htmlReportState)
		AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(306732), 0, StringTable.ReadString(306735), 0, StringTable.ReadString(1031849), 0, StringTable.ReadString(1031866), 0, StringTable.ReadString(1031883), 0, StringTable.ReadString(1031809), 0, _htmlReportState)


	End Sub

	''' <summary>
	''' Sets both Ptt subtitle lines before writing the title and one Invoke row. WriteGroupedPlots
	''' assigns the same two lines itself and does not call this method.
	''' </summary>
	Private Sub SetPttLines()

		_htmlReportState.Ptt.Line2a = StringTable.ReadString(112786)
		_htmlReportState.Ptt.Line2b = StringTable.ReadString(622431)

		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(690763), 0, _htmlReportState)

		AutoReportModule.Invoke(StringTable.ReadString(1031904), 0, StringTable.ReadString(294197), 0, _htmlReportState)

	End Sub

	''' <summary>
	''' Restores the scatter-plot form, clears overlay and text labels, copies the confidence alpha,
	''' and truncates the axis names to 30 characters. It then picks the Y and X variable numbers
	''' according to whether each input is raw or summarized.
	''' </summary>
	Private Sub ApplyPlotDefaults()

		_plotParams.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
		_plotParams.VariableLabels = SelectedPanel
		_plotParams.Overlay = 0

		_axisLabels.XLabel = ChartHelpers.TruncateWithEllipsis(_xVarNames, 30)
		_axisLabels.YLabel = ChartHelpers.TruncateWithEllipsis(_yVarNames, 30)
		_plotParams.Labels.TextLabel1 = ""
		_plotParams.Labels.TextLabel2 = ""
		_plotParams.Alpha = _regressionSettings.Alpha_CI

		' Labels.XVar and Labels.YVar take the truncated names before any summarized prefix is
		' added further down. Only _axisLabels, later copied into LabelX and LabelY, carries that
		' prefix.
		_plotParams.Labels.XVar = _axisLabels.XLabel
		_plotParams.Labels.YVar = _axisLabels.YLabel

		Select Case _regressionSettings.Y_InputType
			Case RegressionTypes.InputSource.Raw
				_yColumn = _regressionSettings.YVars(1).Var.VarNo

			Case RegressionTypes.InputSource.Summarized
				Dim sameYType As Boolean = True
				' Compares each neighbouring pair of Y variables. With data types A, A, B the loop
				' stops at i = 3, and _yColumn becomes 0. With a single Y variable the loop never
				' runs, so the first VarNo is kept.
				For i As Integer = 2 To _regressionSettings.NumYVars
					If _regressionSettings.YVars(i - 1).Var.DataType <> _regressionSettings.YVars(i).Var.DataType Then
						sameYType = False
						Exit For
					End If
				Next i
				_yColumn = If(sameYType, _regressionSettings.YVars(1).Var.VarNo, 0)
				_axisLabels.YLabel = StringTable.ReadString(1031927) + _axisLabels.YLabel
		End Select

		Select Case _regressionSettings.X_InputType
			Case RegressionTypes.InputSource.Raw
				' Despite its name, _columnCount holds the X variable number. BuildDemingGroupPlot
				' passes it to LoadVariableInfo as the X column, and in the summarized case it is
				' 0 when the X data types differ.
				_columnCount = _regressionSettings.XVars(1).Var.VarNo

			Case RegressionTypes.InputSource.Summarized
				Dim sameXType As Boolean = True
				For i As Integer = 2 To _regressionSettings.NumXVars
					If _regressionSettings.XVars(i - 1).Var.DataType <> _regressionSettings.XVars(i).Var.DataType Then
						sameXType = False
						Exit For
					End If
				Next i
				_columnCount = If(sameXType, _regressionSettings.XVars(1).Var.VarNo, 0)
				_axisLabels.XLabel = StringTable.ReadString(1031927) + _axisLabels.XLabel
		End Select

	End Sub

	Private Sub WriteGroupedPlots()

		' Nothing is written when there is at most one grouping level. The steps run in a fixed
		' order: reset the counter, apply defaults, set subtitles, prepare data, then sync.
		If _regressionSettings.NumGroupingLevels > 1 Then

			_groupCount = 0

			ApplyPlotDefaults()

			_htmlReportState.Ptt.Line2a = StringTable.ReadString(112786)
			_htmlReportState.Ptt.Line2b = StringTable.ReadString(622431)

			PreparePlotData()

			_htmlReportState.FirstSectionTitle = 1
			_htmlReportState.PictureSizeFlag = 1

			AutoReportModule.SyncState(_groupCount, StringTable.ReadString(1031950), 4, 4, 1, _plotTitles, _rulerCount, _plotCaptions, _rulers, _sectionLists, _htmlReportState)

		End If

	End Sub

	''' <summary>
	''' The section value selects which plots are built. A value other than 1, 2 or 3 only resets
	''' the defaults and the group name.
	''' </summary>
	Private Sub WriteGroupPanel(ByVal section As Integer, ByVal groupNo As Integer)

		ApplyPlotDefaults()

		_plotParams.NumGroups = 1
		' ReDim to size 1 leaves index 0 unused. GroupName(1) holds the group's label, matching
		' NumGroups = 1 and the Group = 1 given to each plot point.
		ReDim _plotParams.GroupName(1)
		_plotParams.GroupName(1) = CStr(_regressionSettings.GroupingLabels(groupNo))
		_plotParams.Labels.GroupLabel = StringTable.ReadString(24508)

		Select Case section
			Case 1
				If _endPage <> 0 Then
					BuildDemingGroupPlot(groupNo)
				End If

				_htmlReportState.FirstSectionTitle = 1
				_htmlReportState.PictureSizeFlag = 12
				AutoReportModule.SyncState(_groupCount, StringTable.ReadString(717007) + If(_regressionSettings.NumGroupingLevels > 1, StringTable.ReadString(938334) + _groupVarName + StringTable.ReadString(566560) + ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupNo)), False), ""), 4, 4, 1, _plotTitles, _rulerCount, _plotCaptions, _rulers, _sectionLists, _htmlReportState)
			Case 2
				If _secondGroupPlotEnabled <> 0 Then
					BuildDifferencePlot(groupNo)
				End If

				_htmlReportState.FirstSectionTitle = 1
				_htmlReportState.PictureSizeFlag = 0
				' Unlike sections 1 and 3, this section passes _groupIndex and _plotFootnotes to
				' SyncState.
				AutoReportModule.SyncState(_groupIndex, StringTable.ReadString(717181) + If(_regressionSettings.NumGroupingLevels > 1, StringTable.ReadString(938334) + _groupVarName + StringTable.ReadString(566560) + ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupNo)), False), ""), 4, 4, 1, _plotFootnotes, _rulerCount, _plotCaptions, _rulers, _sectionLists, _htmlReportState)
			Case 3
				If _copies <> 0 Then
					' For each entry up to _decimalPlaces and each backup entry up to _itemCount,
					' residual data is filled. For example, bounds of 2 and 3 give six calls.
					For i As Integer = 1 To _decimalPlaces
						For j As Integer = 1 To _itemCount
							FillResidualPlotData(_entries(i), CType(_backupEntries(j), PlotXSource), groupNo)
						Next j
					Next i
				End If

				If _extraSectionsEnabled <> 0 Then
					For i As Integer = 1 To _decimalPlaces
						BuildResidualPlot(_entries(i), groupNo)
					Next i
				End If

				If _lastSectionEnabled <> 0 Then
					For i As Integer = 1 To _decimalPlaces
						BuildPanelPlot(_entries(i), groupNo)
					Next i
				End If

				_htmlReportState.FirstSectionTitle = 1
				_htmlReportState.PictureSizeFlag = 0
				AutoReportModule.SyncState(_groupRowCount, StringTable.ReadString(717236) + If(_regressionSettings.NumGroupingLevels > 1, StringTable.ReadString(938334) + _groupVarName + StringTable.ReadString(566560) + ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupNo)), False), ""), 4, 4, 1, _plotSubtitles, _rulerCount, _plotCaptions, _rulers, _sectionLists, _htmlReportState)

		End Select

	End Sub

	''' <summary>
	''' Copies the group's samples into a plot array, each point with group 1 and unit F and W. It
	''' then configures the Deming plot form and shows the plot dialog.
	''' </summary>
	Private Sub BuildDemingGroupPlot(ByVal groupNo As Integer)

		' The upper bound SampleCount gives indices 0 to SampleCount. The loop fills from 1, so
		' element 0 keeps its default value.
		Dim plotData(CInt(_regressionSettings.Group(groupNo).SampleCount)) As LegendStructures.PlotArrayType
		With _regressionSettings.Group(groupNo)
			For i As Integer = 1 To CInt(.SampleCount)
				plotData(i).X = .XData(i)
				plotData(i).Y = .YData(i)
				plotData(i).Row = .Row(i)
				plotData(i).Text = .Row(i)
				plotData(i).Group = 1
				plotData(i).F = 1.0#
				plotData(i).W = 1.0#
			Next i
		End With

		_plotParams.Formtype = ZENDEZO.Enums._FormType.DemingRegPlotFrm
		_plotParams.NumRows = CInt(_regressionSettings.Group(groupNo).SampleCount)
		_plotParams.EditInteractive = CInt(_panelObjects(102).V(0))
		_plotParams.Labels.LabelX = _axisLabels.XLabel
		_plotParams.Labels.LabelY = _axisLabels.YLabel
		_plotParams.Labels.LabelT = If(_regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted, StringTable.ReadString(1032029), "") + StringTable.ReadString(1032048) + _plotParams.Labels.LabelY + StringTable.ReadString(566694) + _plotParams.Labels.LabelX
		_plotParams.Labels.TextLabel2 = (If(_regressionSettings.NumGroupingLevels > 1, _groupVarName + StringTable.ReadString(566560) + ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(groupNo)), False) + StringTable.ReadString(193492), "") + StringTable.ReadString(1032091))
		_plotParams.Labels.LoadVariableInfo(_columnCount, _yColumn, 0)
		' The plot gets a clone of the settings in which Group(1) is replaced by a clone of the
		' chosen group, so the plot sees that group at index 1, matching the points' group value
		' of 1.
		_plotParams.Deming = CType(_regressionSettings.Clone(), RegressionTypes.DemingRegType)
		_plotParams.Deming.Group(1) = CType(_plotParams.Deming.Group(groupNo).Clone(), RegressionTypes.DemingRegGroupType)

		' Display options come from panel object 101, while the interactive-edit flag comes from
		' V(0) of panel object 102.
		With _panelObjects(101)
			_plotParams.PlotSubType = .PlotSubType
			_plotParams.ShowRadiusPct = .ShowRadiusPct
			_plotParams.ShowAlpha = .ShowAlpha
			_plotParams.ShowNoInt = .ShowNoInt
		End With

		_plotParams.OutMsg = StringTable.ReadString(1032120)
		PlotTypes.ShowPlotDialog(_plotParams, plotData, _groupCount, _plotTitles, _panelObjects(101).V(0), _parentPanel)

	End Sub

#End Region 'Methods

End Class
End Namespace
