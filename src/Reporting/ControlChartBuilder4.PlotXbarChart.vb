' Draws an x-bar or individuals control chart and can store the plotted means back into procedure
' data. ShowNotesAndPlot writes a note and runs PlotXbarChart only when ShowXBARplot is nonzero.
' PlotXbarChart fills numbered plot-line series with points, center values, limit bands, sigma
' bands, a two-point line and spec lines, then passes them with axis labels to
' ChartPresets.EditQcPlot. WriteChartRows needs ExecuteProcedureData to succeed first, and the two
' share _errorMessage. SetReportTitle fills the report heading.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ControlChartBuilder4

	Private Sub ShowNotesAndPlot()

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(835609))
		If _chartParams.ShowXBARplot <> 0 Then
			_gridDivisions = 1
			PlotXbarChart()
		End If
	End Sub
	Private Sub PlotXbarChart()

		' With no observations nothing is plotted and no error message is set.
		If _chartParams.obscount < 1 Then Exit Sub
		Dim coeff, nsegm As Double
		Dim LabelVariable As LegendStructures.LabelSubstitutesType
		Try
			' Ten series, indices 0 to 9, each with one group; index 0 is never filled here.
			Dim P() As ChartPresets.QCPlotLineDataType
			ReDim P(9)
			For Count As Integer = 0 To 9
				P(Count).InitializeGroups(1)
			Next Count
			Const NumberOfSigmas As Integer = 3
			Dim Row As Integer = 44
			Dim Block As Integer = 45
			For _obsIndex = 1 To _chartParams.obscount
				' Type 0 plots xbar and every other type plots SSTotal. Without primary limits
				' every point is flagged True; otherwise a point is flagged only outside the
				' limits, e.g. xbar 12 with limits 8..11 is flagged.
				Select Case _chartParams.ChartType
					Case 0 'x-bars
						If _chartParams.PrimaryFlag = 0 Then
							Call ChartPresets.AddDataPointWithLabels((_obsIndex), _xbarRows(_obsIndex).xbar, True, P(1).Groups(1), _xbarRows(_obsIndex).Xruns, _runLabels(_obsIndex), "", _exportFooters(_obsIndex))
						Else
							Call ChartPresets.AddDataPointWithLabels((_obsIndex), _xbarRows(_obsIndex).xbar, (_xbarRows(_obsIndex).xbar > _xbarRows(_obsIndex).XPriLimits.Upper Or _xbarRows(_obsIndex).xbar < _xbarRows(_obsIndex).XPriLimits.Lower), P(1).Groups(1), _xbarRows(_obsIndex).Xruns, _runLabels(_obsIndex), "", _exportFooters(_obsIndex))
						End If
					Case Else 'i-chart
						If _chartParams.PrimaryFlag = 0 Then
							Call ChartPresets.AddDataPointWithLabels((_obsIndex), _xbarRows(_obsIndex).SSTotal, True, P(1).Groups(1), _xbarRows(_obsIndex).Xruns, _runLabels(_obsIndex), "", _exportFooters(_obsIndex))
						Else
							Call ChartPresets.AddDataPointWithLabels((_obsIndex), _xbarRows(_obsIndex).SSTotal, (_xbarRows(_obsIndex).SSTotal > _xbarRows(_obsIndex).XPriLimits.Upper Or _xbarRows(_obsIndex).SSTotal < _xbarRows(_obsIndex).XPriLimits.Lower), P(1).Groups(1), _xbarRows(_obsIndex).Xruns, _runLabels(_obsIndex), "", _exportFooters(_obsIndex))
						End If
				End Select

				' The center series reads _gridValues by segment and _breakCount for type 0 and
				' EwmaRbar for the other types.
				Select Case _chartParams.ChartType
					Case 0 'x-bars
						Call ChartPresets.AddDataPoint(_obsIndex, _gridValues(_xbarRows(_obsIndex).Segment, _breakCount), P(2).Groups(1))
					Case Else 'i-chart
						Call ChartPresets.AddDataPoint((_obsIndex), _xbarRows(_obsIndex).EwmaRbar, P(2).Groups(1))
				End Select

				If _chartParams.PrimaryFlag <> 0 Then
					Call ChartPresets.AddDataPoint((_obsIndex), _xbarRows(_obsIndex).XPriLimits.Lower, _xbarRows(_obsIndex).XPriLimits.Upper, P(4).Groups(1))
				End If

				If _chartParams.SecondaryFlag <> 0 Then
					Call ChartPresets.AddDataPoint((_obsIndex), _xbarRows(_obsIndex).XSecLimits.Lower, _xbarRows(_obsIndex).XSecLimits.Upper, P(5).Groups(1))
				End If


				Dim LineIndex As ChartPresets.PlotLineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
				' Three bands from 3 down to 1 coeff widths, each written to the next series after
				' LineIndex. coeff is the distance from center to the upper primary limit divided
				' by PrimaryMult: upper 13, center 10, PrimaryMult 3 gives coeff 1 and bands
				' 7..13, 8..12, 9..11. If PrimaryMult is not positive, coeff is 0 and all bands
				' collapse onto the center.
				For Start As Integer = NumberOfSigmas To 1 Step -1
					Select Case _chartParams.ChartType
						Case 0 'x-bar
							If _chartParams.PrimaryMult > 0.0 Then
								coeff = (_xbarRows(_obsIndex).XPriLimits.Upper - _gridValues(_xbarRows(_obsIndex).Segment, _breakCount)) / _chartParams.PrimaryMult
							Else
								coeff = 0.0
							End If

							nsegm = _gridValues(_xbarRows(_obsIndex).Segment, _breakCount) + coeff * Start
							Call ChartPresets.AddDataPoint((_obsIndex), _gridValues(_xbarRows(_obsIndex).Segment, _breakCount) + coeff * -Start, nsegm, P(LineIndex).Groups(1))
						Case Else 'i-chart
							If _chartParams.PrimaryMult > 0.0 Then
								coeff = (_xbarRows(_obsIndex).XPriLimits.Upper - _xbarRows(_obsIndex).EwmaRbar) / _chartParams.PrimaryMult
							Else
								coeff = 0.0
							End If
							nsegm = _xbarRows(_obsIndex).EwmaRbar + coeff * Start
							Call ChartPresets.AddDataPoint((_obsIndex), _xbarRows(_obsIndex).EwmaRbar + coeff * -Start, nsegm, P(LineIndex).Groups(1))
					End Select
					LineIndex += 1

				Next Start
			Next

			' Picks the two multipliers for the line's endpoints. Methods 0 and 2 span
			' 1..obscount, and 4 and 5 use the first and last observations' Row. Any other method
			' keeps the previous cursor values.
			Select Case _chartParams.CalcRows.Method
				Case 0
					_cursorX = 1
					_cursorY = _chartParams.obscount
				Case 1
					_cursorX = _chartParams.ChartRows.FirstRow
					_cursorY = _chartParams.ChartRows.LastRow
				Case 2
					_cursorX = 1
					_cursorY = _chartParams.obscount
				Case 3
					_cursorX = _chartParams.ChartRows.Last - _chartParams.ChartRows.N
					_cursorY = _chartParams.ChartRows.Last
				Case 4
					_cursorX = _xbarRows(1).Row
					_cursorY = _xbarRows(_chartParams.obscount).Row
				Case 5
					_cursorX = _xbarRows(1).Row
					_cursorY = _xbarRows(_chartParams.obscount).Row
			End Select

			Dim xval(2) As Double
			' Each endpoint is axbar plus ScaledXBarHigh times its cursor, indexed by the absolute
			' segment of the first or last observation: axbar 5, slope 0.2, cursor 1 gives 5.2.
			xval(1) = _chartParams.axbar(Math.Abs(_xbarRows(1).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(_xbarRows(1).Segment)) * _cursorX
			xval(2) = _chartParams.axbar(Math.Abs(_xbarRows(_chartParams.obscount).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(_xbarRows(_chartParams.obscount).Segment)) * _cursorY
			Call ChartPresets.AddDataPoint(1.0#, xval(1), P(3).Groups(1))
			Call ChartPresets.AddDataPoint(CDbl(_chartParams.obscount), xval(2), P(3).Groups(1))

			Dim yval(2) As Double
			' A disabled spec limit is replaced by -1.7E+308, near the most negative Double,
			' instead of a spec value.
			yval(1) = If(_chartParams.LowerSpecFlag <> 0, _chartParams.LowerSpec, -1.7E+308)
			yval(2) = If(_chartParams.UpperSpecFlag <> 0, _chartParams.UpperSpec, -1.7E+308)
			Call ChartPresets.AddDataPoint(1.0#, yval(1), yval(2), P(9).Groups(1))
			Call ChartPresets.AddDataPoint(CDbl(_chartParams.obscount), yval(1), yval(2), P(9).Groups(1))

			' Only types 0 to 3 set labels; any other type leaves LabelM and LabelY unset.
			Select Case _chartParams.ChartType
				Case 0 'x-bar
					LabelVariable.LabelM = StringTable.ReadString(200787)
					LabelVariable.LabelY = StringTable.ReadString(230634)
				Case 1 'i-chart
					LabelVariable.LabelM = StringTable.ReadString(328091)
					LabelVariable.LabelY = StringTable.ReadString(949767)
				Case 2 'r-chart
					LabelVariable.LabelM = StringTable.ReadString(2922)
					LabelVariable.LabelY = StringTable.ReadString(1280489)
				Case 3 's-chart
					LabelVariable.LabelM = StringTable.ReadString(42596)
					LabelVariable.LabelY = StringTable.ReadString(1403565)
			End Select
			LabelVariable.LabelT = LabelVariable.LabelM & StringTable.ReadString(233900)
			' A positive LabelVar takes the X label from _labelValues at _flagMask.
			If _chartParams.LabelVar > 0 Then
				LabelVariable.LabelX = _labelValues(_flagMask)
			Else
				LabelVariable.LabelX = StringTable.ReadString(525881)
			End If
			LabelVariable.GroupLabel = StringTable.ReadString(24508)

			LabelVariable.LoadVariableInfo(_chartParams.LabelVar, 0, 0)

			Call ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleTwelve, _chartParams.obscount, P, LabelVariable, Row, Block, _orderIndex, _columnTitles, _activeIndex, _fileName, _panelObjects, _panelForm, 0)
		Catch exception As Exception
			_errorMessage = StringTable.ReadString(1403614)
		End Try

	End Sub
	Private Sub WriteChartRows()

		' Storage must be initialized first; a stored error or inactive storage skips writing.
		ExecuteProcedureData()
		If _errorMessage <> "" Then Exit Sub
		If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _captionTexts(49))
		For _markerSize = 1 To _chartParams.obscount
			' Every 500 observations (500, 1000, ...) it checks for cancel and logs progress; one
			' more check follows the loop.
			If _markerSize Mod 500 = 0 Then
				ChartHelpers.PollForCancel()
				StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1019038) & _markerSize)
			End If
			' Stores xbar at each observation's Row for every chart type, including individuals
			' charts.
			Call ProcDataHelpers.StoreDouble(_xbarRows(_markerSize).xbar, _xbarRows(_markerSize).Row, 1, 0)
		Next

		ChartHelpers.PollForCancel()
	End Sub
	Private Sub ExecuteProcedureData()

		Dim ID(1) As String
		' Only ID(1) is filled; element 0 stays empty.
		ID(1) = StringTable.ReadString(42596)

		Call GlobalSettings.CurrentProcDataStorage.InitializeStorage(New Integer() {253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, ID, Nothing, Nothing, _panelObjects, "")

		' Failure is reported only through FormError, copied into _errorMessage for WriteChartRows
		' to check.
		If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
			_errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
		End If
	End Sub
	Private Sub SetReportTitle()

		_heInfo.Ptt.Title = StringTable.ReadString(908418)
		' Subtitle lines are set only for a non-empty subtitle; otherwise they keep earlier
		' values.
		If _chartParams.ReportSubTitle > "" Then
			_heInfo.Ptt.Line1a = StringTable.ReadString(867704)
			_heInfo.Ptt.Line1b = _chartParams.ReportSubTitle
		End If
		
	End Sub
	
End Class
End Namespace
