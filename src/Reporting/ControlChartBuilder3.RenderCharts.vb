Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder3


	'VARIABLE USED TO CONTAIN THE REPORT TEXT
	'The BufferRich object in PanelForm
	'is used to store the report text
	'The reports header values get
	'sent to this type from the
	'specific report screen header
	'variable that is text.
	'1 - 1ST XBAR CHART,RCHART, etc. - SUBGROUP NUMBER 2 = 2ND ETC

	Private Sub RenderCharts()

		Dim values As Double()
		Dim valueCount As Integer
		Dim segmentValueCount As Integer
		Dim specText As String
		Dim sectionLabels() As String

		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

		Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(33))
		Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(46))

		If _dimensionCount = 2 Then

			' Each builder is given _fitIndex 1 first, because the stage loop below leaves it at 2
			' from any earlier pass.
			If _chartParams.ShowXBARplot Then
				_fitIndex = 1
				Call BuildXbarChart()
			End If

			If _chartParams.ShowEwmaXbar Then
				_fitIndex = 1
				Call BuildEwmaChart()
			End If

			If _chartParams.ShowMA Then
				_fitIndex = 1
				Call PopulateXChart()
			End If

			If _chartParams.showCusum Then
				_fitIndex = 1
				Call BuildCusumChart()
			End If

			If _chartParams.ShowRplot Then
				_fitIndex = 1
				Call PopulateRangeChart()
			End If

			If _chartParams.ShowEwmaR Then
				_fitIndex = 1
				Call PlotSubgroups()
			End If

			If _chartParams.ShowHistogram Then

				_fitIndex = 2

				specText = ""
				' Spec text is built only when panel object 203 is set. Each limit that is present
				' is appended after the same separator string, in the order lower, target, upper.
				If _panelObjects(203).V(0) <> 0 Then
					If _chartParams.LowerSpecFlag <> 0 Then _
					specText = specText + StringTable.ReadString(50523) + _chartParams.LowerSpec.ToString()
					If _chartParams.TargetFlag <> 0 Then _
					specText = specText + StringTable.ReadString(50523) + _chartParams.Target.ToString()
					If _chartParams.UpperSpecFlag <> 0 Then _
					specText = specText + StringTable.ReadString(50523) + _chartParams.UpperSpec.ToString()
				End If

				Select Case _chartParams.CalcRows.NumSegments

					Case 0, 1
						' Slots run from 1, so index 0 stays unused. The array is sized for every
						' value of every observation, e.g. 5 vars × 20 observations gives 101
						' slots, and it is trimmed once filled.
						ReDim values(_chartParams.NumVars * _chartParams.obscount)
						valueCount = 0
						For _segmentIndex2 = 1 To _chartParams.obscount
							' With zero or one segment, one histogram covers all observations, but
							' any observation with Segment 0 or below is left out.
							If _segments(_segmentIndex2).Segment <= 0 Then GoTo SkipObservation
							For _rawIndex = 1 To _segments(_segmentIndex2).NumRawData
								valueCount += 1
								values(valueCount) = _segments(_segmentIndex2).RawData(_rawIndex)
							Next
SkipObservation:
						Next _segmentIndex2
						' Trims to the values actually copied. If nothing was copied, only the
						' unused slot 0 remains and valueCount is 0.
						ReDim Preserve values(valueCount)
						Call PlotRenderer2.ShowHistogram(specText, _panelObjects(20).V(0), _panelObjects(21).V(0), _panelObjects(20).PlotSubType, _orderIndexes(2), _rowNames, valueCount, values, StringTable.ReadString(39448), StringTable.ReadString(201744), _panel, 0)
						' Jumps past the per-segment loop so a single-segment report gets only the
						' one combined histogram.
						GoTo HistogramDone
				End Select

				'MORE THEN ONE SEGMENT
				For _segmentIndex = 1 To _chartParams.CalcRows.NumSegments

					ReDim values(_chartParams.NumVars * _chartParams.obscount)

					If _chartParams.InputType = 1 Then
						If _chartParams.CalcRows.RowKeepMethod = 0 Then
							_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex)
						Else
							' When RowKeepMethod is nonzero the base label follows the row range.
							_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex) & _baseLabel
						End If
					ElseIf _chartParams.StageType = 1 Then
						' StageType 1 labels each segment with the base label plus its number.
						_chartSuffix = _baseLabel & StringTable.ReadString(946955) & _segmentIndex

					Else
						_chartSuffix = _baseLabel
					End If

					segmentValueCount = 0
					For _segmentIndex2 = 1 To _chartParams.obscount

						' Only observations tagged with the current segment go into this segment's
						' histogram.
						If _segments(_segmentIndex2).Segment <> _segmentIndex Then GoTo NextObservation

						For _rawIndex = 1 To _segments(_segmentIndex2).NumRawData
							segmentValueCount = segmentValueCount + 1
							values(segmentValueCount) = _segments(_segmentIndex2).RawData(_rawIndex)
						Next

NextObservation:
					Next _segmentIndex2
					' Same trim as the single-segment case, so each histogram gets exactly its own
					' values.
					ReDim Preserve values(segmentValueCount)
					Call PlotRenderer2.ShowHistogram(specText, _panelObjects(20).V(0), _panelObjects(21).V(0), _panelObjects(20).PlotSubType, _orderIndexes(2), _rowNames, segmentValueCount, values, StringTable.ReadString(39448) + _chartSuffix, StringTable.ReadString(201744), _panel, 0)
				Next _segmentIndex
			End If
HistogramDone:
			' Restores 1 after the histograms set it to 2.
			_fitIndex = 1

			If _orderIndexes(1) > 0 Then
				With _panel
					'LINE # 5
					Call StyleMapper.AppendLine(.RichTextBox_Notes, _messages(138))
					_heterogeneityKind.PictureSizeFlag = 1
					If _chartParams.InputType = 1 Then
						If _chartParams.CalcRows.RowKeepMethod = 0 Then
							_firstSectionLabel = StringTable.ReadString(1018398) & _chartParams.ChartRows.First & StringTable.ReadString(946523) & _chartParams.ChartRows.Last
						Else
							_firstSectionLabel = StringTable.ReadString(1018398) & _chartParams.ChartRows.First & StringTable.ReadString(946523) & _chartParams.ChartRows.Last & _baseLabel
						End If
					Else
						_firstSectionLabel = _baseLabel
					End If

					'check that section title=one as this is the first time that it is called
					_heterogeneityKind.FirstSectionTitle = 1
					' FirstSectionTitle is set to 1 before every SyncState call.
					Call AutoReportModule.SyncState(_orderIndexes(1), _messages(129) + _firstSectionLabel, 129, 130, 7, _axisLabels, _rulerCount2, _messages, _rulers, _sectionLists, _heterogeneityKind)

				End With
			End If
		End If

		'do each stage
		For _segmentIndex = 1 To _degreesOfFreedom

			'if it is the histogram section and not the R or Xbar/R sections
			If _dimensionCount = 1 Then

				If _chartParams.InputType = 1 Then
					If _chartParams.CalcRows.RowKeepMethod = 0 Then
						_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex)
					Else
						_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex) & _baseLabel
					End If
				Else
					If _chartParams.StageType = 1 Then
						_chartSuffix = _baseLabel & StringTable.ReadString(946955) & _segmentIndex
					Else
						_chartSuffix = _baseLabel
					End If

				End If

				' Under Option Strict Off, any nonzero value counts as True.
				If _pageIndex Then
					Call WriteLimitReport()
				End If
			End If

			'If R or xbar/R charts and the chart numbers entered are less than the number of subgroup calculations(REST OF STAGE)
			_fitIndex = 2
			'if it is an R or xbar track section
			If _dimensionCount = 2 Then
				If _chartParams.InputType = 1 Then
					If _chartParams.CalcRows.RowKeepMethod = 0 Then
						_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex)
					Else
						_chartSuffix = StringTable.ReadString(1018398) & _chartParams.CalcRows.rFirst(_segmentIndex) & StringTable.ReadString(946523) & _chartParams.CalcRows.RLast(_segmentIndex) & _baseLabel
					End If
				Else
					If _chartParams.StageType = 1 Then
						_chartSuffix = _baseLabel & StringTable.ReadString(946955) & _segmentIndex
					Else
						_chartSuffix = _baseLabel
					End If
				End If

				'LAST 2 LINES OF THIS SECTION
				If _orderIndexes(2) > 0 Then
					With _panel
						'LINE # 5
						Call StyleMapper.AppendLine(.RichTextBox_Notes, _messages(138))
						_heterogeneityKind.PictureSizeFlag = 1
						' Only slot 1 is filled. A heading is written only for stages numbered up
						' to _orderIndexes(2).
						ReDim sectionLabels(1)
						'check chart numbered less than number of subgroup calcs
						If _orderIndexes(2) >= _segmentIndex Then
							'enter subgroup number if less than number of subgroups varified for
							sectionLabels(1) = _rowNames(_segmentIndex)
							'check that section title=one as this is the first time that it is called

							_heterogeneityKind.FirstSectionTitle = 1
							Call AutoReportModule.SyncState(1, _messages(131) + _chartSuffix, 131, 132, 7, sectionLabels, _rulerCount2, _messages, _rulers, _sectionLists, _heterogeneityKind)
						End If
					End With
				End If
				' Any nonzero value runs the EWMA section.
				If _currentRow Then
					Call WriteEwmaSection()
				End If
			End If
		Next
	End Sub


End Class
End Namespace
