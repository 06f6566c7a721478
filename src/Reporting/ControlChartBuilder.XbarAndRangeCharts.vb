' Builds the X-bar panel and the range or standard-deviation panel of a control chart. Each method
' fills ten plot-line series from the per-subgroup statistics in _subgroups and the settings in
' _chartParams, then hands the series, labels and colours to ChartPresets.EditQcPlot. Both follow
' the same order: per-subgroup points, limits and sigma zones; then a straight centre-line segment
' between the first and last plotted positions; then labels. PageNumber and FillPattern are
' members that each method's Select Case overwrites just before the segment uses them. Any
' exception is caught and only sets ReportTitle from the string table, so the panel is not drawn.
Imports System.Math
Namespace Reporting

	Partial Friend NotInheritable Class ControlChartBuilder

		Private Sub DrawXbarChart()

			' Later steps index _subgroups(1) and _subgroups(obscount), so an empty set must stop
			' here.
			If _chartParams.obscount < 1 Then Exit Sub

			Dim X2_Lim, X1_Lim As Double
			Dim SD_Multiple As Double
			Dim LineIndex As ChartPresets.PlotLineIndex
			Dim J As Integer


			Try
				' Slots used: 0 raw values, 1 subgroup means, 2 per-subgroup centre, 3 centre-line
				' segment, 4 primary limits, 5 secondary limits, three consecutive slots from
				' PointSymbolSix for sigma zones, and 9 target and specs.
				Dim QCPoint(9) As ChartPresets.QCPlotLineDataType
				Dim Z As Integer
				For Z = 0 To 9
					QCPoint(Z).InitializeGroups(1)
				Next Z


				Dim Color, OldColor As Integer
				' The range panel passes 80 and 81 instead, so the two panels get different colour
				' pairs.
				Color = 64
				OldColor = 65


				For DecimalPlaces = 1 To _chartParams.obscount
					'raw data first
					For J = 1 To _subgroups(DecimalPlaces).NumRawData
						Call ChartPresets.AddDataPoint(DecimalPlaces, _subgroups(DecimalPlaces).RawData(J), QCPoint(0).Groups(1))
					Next J


					'now the point itself
					If _chartParams.PrimaryFlag = 0 Then
						' With no primary limits every mean is passed with the flag True. The two
						' -1.7E+308 arguments mark the unused second and third values.
						Call ChartPresets.AddDataPointWithLabels(DecimalPlaces, _subgroups(DecimalPlaces).xbar, -1.7E+308, -1.7E+308, True, QCPoint(1).Groups(1), _subgroups(DecimalPlaces).Xruns, ColumnNames(DecimalPlaces),
										RowNames(DecimalPlaces))
					Else
						' A mean is flagged only when it lies strictly outside the primary limits;
						' a mean equal to a limit is not flagged.
						Call ChartPresets.AddDataPointWithLabels(DecimalPlaces, _subgroups(DecimalPlaces).xbar, -1.7E+308, -1.7E+308, _subgroups(DecimalPlaces).xbar > _subgroups(DecimalPlaces).XPriLimits.Upper Or _subgroups(DecimalPlaces).xbar < _subgroups(DecimalPlaces).XPriLimits.Lower, QCPoint(1).Groups(1), _subgroups(DecimalPlaces).Xruns, ColumnNames(DecimalPlaces), RowNames(DecimalPlaces))
					End If
					If _chartParams.PrimaryFlag <> 0 Then
						Call ChartPresets.AddDataPoint(DecimalPlaces, _subgroups(DecimalPlaces).XPriLimits.Lower, _subgroups(DecimalPlaces).XPriLimits.Upper, QCPoint(4).Groups(1)) ' limits chart
					End If
					If _chartParams.SecondaryFlag <> 0 Then
						Call ChartPresets.AddDataPoint(DecimalPlaces, _subgroups(DecimalPlaces).XSecLimits.Lower, _subgroups(DecimalPlaces).XSecLimits.Upper, QCPoint(5).Groups(1)) ' secondary limits chart
					End If

					LineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
					For J = 3 To 1 Step -1  ' sigma zone lines
						If _chartParams.PrimaryMult > 0 Then
							' The zone width is the distance from centre to upper limit divided by
							' the limit multiple. For example, upper 13, centre 10 and PrimaryMult
							' 3 give 1, so J = 3, 2, 1 produce bands 7–13, 8–12 and 9–11. If
							' PrimaryMult is not positive, all three bands collapse onto the
							' centre.
							SD_Multiple = (_subgroups(DecimalPlaces).XPriLimits.Upper - _chartParams.XCenter(Abs(_subgroups(DecimalPlaces).Segment))) / _chartParams.PrimaryMult
						Else
							SD_Multiple = 0
						End If
						X2_Lim = _chartParams.XCenter(Abs(_subgroups(DecimalPlaces).Segment)) + SD_Multiple * J
						X1_Lim = _chartParams.XCenter(Abs(_subgroups(DecimalPlaces).Segment)) + SD_Multiple * -J

						Call ChartPresets.AddDataPoint(DecimalPlaces, X1_Lim, X2_Lim, QCPoint(LineIndex).Groups(1))
						' Each pass of J writes to the next series slot, so the three bands never
						' share a series.
						LineIndex = CType(LineIndex + 1, ChartPresets.PlotLineIndex)
					Next J
					' Segment is taken through Abs, so a negative segment number reads the same
					' centre as its positive value.
					Call ChartPresets.AddDataPoint(DecimalPlaces, _chartParams.XCenter(Abs(_subgroups(DecimalPlaces).Segment)), QCPoint(2).Groups(1))
				Next DecimalPlaces

				' This sets the x values of the two ends of the centre-line segment. Methods 0 and
				' 2 both span 1 to obscount. Any other method value leaves PageNumber and
				' FillPattern as they were.
				Select Case _chartParams.CalcRows.Method
					Case 0 ' All Rows
						PageNumber = 1 : FillPattern = _chartParams.obscount
					Case 1 ' First N
						PageNumber = _chartParams.ChartRows.FirstRow : FillPattern = _chartParams.ChartRows.LastRow
					Case 2 ' All Rows
						PageNumber = 1 : FillPattern = _chartParams.obscount
					Case 3 ' Last N
						' For example, Last 50 and N 20 give a segment from 30 to 50.
						PageNumber = _chartParams.ChartRows.Last - _chartParams.ChartRows.N : FillPattern = _chartParams.ChartRows.Last
					Case 4 ' Selected rows
						PageNumber = _subgroups(1).Row : FillPattern = _subgroups(_chartParams.obscount).Row
					Case 5 ' Automatic row selection
						PageNumber = _subgroups(1).Row : FillPattern = _subgroups(_chartParams.obscount).Row
				End Select

				' render CLs
				Dim Lim(2) As Double
				' Each end is intercept plus slope times its x value, taken from that end's own
				' segment. For example, axbar 5, ScaledXBarHigh 0.1 and x values 1 and 20 give
				' ends of 5.1 and 7.
				Lim(1) = _chartParams.axbar(Abs(_subgroups(1).Segment)) + _chartParams.ScaledXBarHigh(Abs(_subgroups(1).Segment)) * PageNumber
				Lim(2) = _chartParams.axbar(Abs(_subgroups(_chartParams.obscount).Segment)) + _chartParams.ScaledXBarHigh(Abs(_subgroups(_chartParams.obscount).Segment)) * FillPattern

				Call ChartPresets.AddDataPoint(1, Lim(1), QCPoint(3).Groups(1))
				Call ChartPresets.AddDataPoint(_chartParams.obscount, Lim(2), QCPoint(3).Groups(1))
				' render target and specs (if any)
				Dim OTLS(3) As Double
				' -1.7E+308 marks a target or spec that is switched off.
				If _chartParams.TargetFlag <> 0 Then OTLS(1) = _chartParams.Target Else OTLS(1) = -1.7E+308
				If _chartParams.LowerSpecFlag <> 0 Then OTLS(2) = _chartParams.LowerSpec Else OTLS(2) = -1.7E+308
				If _chartParams.UpperSpecFlag <> 0 Then OTLS(3) = _chartParams.UpperSpec Else OTLS(3) = -1.7E+308
				' Only the first and last positions are given, which is enough to span the whole
				' panel.
				Call ChartPresets.AddDataPoint(1, OTLS(1), OTLS(2), OTLS(3), False, QCPoint(9).Groups(1), 0, "")
				Call ChartPresets.AddDataPoint(_chartParams.obscount, OTLS(1), OTLS(2), OTLS(3), False, QCPoint(9).Groups(1), 0, "")


				' bottom labels
				Dim LabelSubstitutesStore As LegendStructures.LabelSubstitutesType

				LabelSubstitutesStore.LabelY = StringTable.ReadString(1018473)

				If _chartParams.LabelVar > 0 Then
					LabelSubstitutesStore.LabelX = Names(Kind)
				Else
					LabelSubstitutesStore.LabelX = StringTable.ReadString(85120)
				End If

				LabelSubstitutesStore.LabelT = LabelSubstitutesStore.LabelY + StringTable.ReadString(233900)
				LabelSubstitutesStore.GroupLabel = StringTable.ReadString(24508)

				' The X-bar panel passes RespVar here; the range panel passes 0.
				Call LabelSubstitutesStore.LoadVariableInfo(_chartParams.LabelVar, _chartParams.RespVar, 0)

				Call ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleNone, _chartParams.obscount, QCPoint, LabelSubstitutesStore, Color, OldColor, IndexMap(BinCount), Headers, Bucket, Key,
								PanelObjects, _panel, 0)


			Catch ex As Exception
				' The exception is discarded and only the title changes.
				ReportTitle = StringTable.ReadString(1018512)
			End Try

		End Sub

		Private Sub DrawRangeChart()

			If _chartParams.obscount < 1 Then Exit Sub

			Dim X2_Lim, X1_Lim As Double
			Dim R_Multiple As Double
			Dim LineIndex As ChartPresets.PlotLineIndex
			Dim J As Integer

			Try

				Dim QCPoint(9) As ChartPresets.QCPlotLineDataType
				Dim Z As Integer
				For Z = 0 To 9
					QCPoint(Z).InitializeGroups(1)
				Next Z

				Dim X1, X2 As Integer


				Dim Color, OldColor As Integer


				Color = 80
				OldColor = 81

				' X2 is the first subgroup plotted and the start of the centre-line segment; X1 is
				' passed to EditQcPlot. With subgroups of size above one, plotting starts at 1.
				' Otherwise it starts at 2, unless First N begins after row 1 or Last N asks for
				' fewer rows than Last. For example, N 10 and Last 25 start at 1, while N 25 and
				' Last 25 start at 2.
				If _chartParams.MaxCount > 1 Then
					X1 = 0 : X2 = 1
				Else
					If _chartParams.CalcRows.Method = 1 Then
						If _chartParams.CalcRows.FirstRow = 1 Then X1 = 1 : X2 = 2 Else X2 = 1 : X1 = 0
					ElseIf _chartParams.CalcRows.Method = 3 Then
						If _chartParams.CalcRows.N >= _chartParams.ChartRows.Last Then X1 = 1 : X2 = 2 Else X2 = 1 : X1 = 0
					Else
						X1 = 1 : X2 = 2
					End If
				End If

				For DecimalPlaces = X2 To _chartParams.obscount
					' RangeChart = 0 plots the range and any other value plots the standard
					' deviation. Both use the same Rprilimits for flagging and the same Rruns for
					' run labels.
					If _chartParams.RangeChart = 0 Then
						If _chartParams.PrimaryFlag = 0 Then
							Call ChartPresets.AddDataPointWithLabels(DecimalPlaces, _subgroups(DecimalPlaces).Range, -1.7E+308, -1.7E+308, True, QCPoint(1).Groups(1), _subgroups(DecimalPlaces).Rruns, ColumnNames(DecimalPlaces), RowNames(DecimalPlaces))
						Else
							Call ChartPresets.AddDataPointWithLabels(DecimalPlaces, _subgroups(DecimalPlaces).Range, -1.7E+308, -1.7E+308, _subgroups(DecimalPlaces).Range > _subgroups(DecimalPlaces).Rprilimits.Upper Or _subgroups(DecimalPlaces).Range < _subgroups(DecimalPlaces).Rprilimits.Lower, QCPoint(1).Groups(1), _subgroups(DecimalPlaces).Rruns,
											ColumnNames(DecimalPlaces), RowNames(DecimalPlaces))
						End If
					Else
						If _chartParams.PrimaryFlag = 0 Then
							Call ChartPresets.AddDataPointWithLabels(DecimalPlaces, _subgroups(DecimalPlaces).SD, -1.7E+308, -1.7E+308, True, QCPoint(1).Groups(1), _subgroups(DecimalPlaces).Rruns, ColumnNames(DecimalPlaces), RowNames(DecimalPlaces))
						Else
							Call ChartPresets.AddDataPointWithLabels(DecimalPlaces, _subgroups(DecimalPlaces).SD, -1.7E+308, -1.7E+308, _subgroups(DecimalPlaces).SD > _subgroups(DecimalPlaces).Rprilimits.Upper Or _subgroups(DecimalPlaces).SD < _subgroups(DecimalPlaces).Rprilimits.Lower, QCPoint(1).Groups(1), _subgroups(DecimalPlaces).Rruns, ColumnNames(DecimalPlaces),
											RowNames(DecimalPlaces))
						End If
					End If


					If _chartParams.PrimaryFlag <> 0 Then
						Call ChartPresets.AddDataPoint(DecimalPlaces, _subgroups(DecimalPlaces).Rprilimits.Lower, _subgroups(DecimalPlaces).Rprilimits.Upper, QCPoint(4).Groups(1)) ' limits chart
					End If
					If _chartParams.SecondaryFlag <> 0 Then
						Call ChartPresets.AddDataPoint(DecimalPlaces, _subgroups(DecimalPlaces).RSecLimits.Lower, _subgroups(DecimalPlaces).RSecLimits.Upper, QCPoint(5).Groups(1)) ' secondary limits chart
					End If

					LineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
					For J = 3 To 1 Step -1  ' sigma zone lines
						If _chartParams.PrimaryMult > 0 Then
							' The zone width uses the same rule as the X-bar zones, measured from
							' rcenter instead of XCenter.
							R_Multiple = (_subgroups(DecimalPlaces).Rprilimits.Upper - _chartParams.rcenter(Abs(_subgroups(DecimalPlaces).Segment))) / _chartParams.PrimaryMult
						Else
							R_Multiple = 0
						End If
						X2_Lim = SpecialFunctions.Add(_chartParams.rcenter(Abs(_subgroups(DecimalPlaces).Segment)) + R_Multiple * J, 0)
						X1_Lim = SpecialFunctions.Add(_chartParams.rcenter(Abs(_subgroups(DecimalPlaces).Segment)) + R_Multiple * -J, 0)


						Call ChartPresets.AddDataPoint(DecimalPlaces, X1_Lim, X2_Lim, QCPoint(LineIndex).Groups(1))
						LineIndex = CType(LineIndex + 1, ChartPresets.PlotLineIndex)
					Next J
					Call ChartPresets.AddDataPoint(DecimalPlaces, _chartParams.rcenter(Abs(_subgroups(DecimalPlaces).Segment)), QCPoint(2).Groups(1))
				Next DecimalPlaces

				Select Case _chartParams.CalcRows.Method
					Case 0 ' All Rows
						PageNumber = 1 : FillPattern = _chartParams.obscount
					Case 1 ' First N
						PageNumber = _chartParams.ChartRows.FirstRow : FillPattern = _chartParams.ChartRows.LastRow
					Case 2 ' All Rows
						PageNumber = 1 : FillPattern = _chartParams.obscount
					Case 3 ' Last N
						PageNumber = _chartParams.ChartRows.Last - _chartParams.ChartRows.N : FillPattern = _chartParams.ChartRows.Last
					Case 4 ' Selected rows
						PageNumber = _subgroups(1).Row : FillPattern = _subgroups(_chartParams.obscount).Row
					Case 5 ' Automatic row selection
						PageNumber = _subgroups(1).Row : FillPattern = _subgroups(_chartParams.obscount).Row
				End Select


				' render CLs
				Dim Lim(2) As Double
				' The segment starts at subgroup X2, not subgroup 1, so it lines up with the first
				' plotted point.
				Lim(1) = _chartParams.arbar(Abs(_subgroups(X2).Segment)) + _chartParams.brbar(Abs(_subgroups(X2).Segment)) * PageNumber
				Lim(2) = _chartParams.arbar(Abs(_subgroups(_chartParams.obscount).Segment)) + _chartParams.brbar(Abs(_subgroups(_chartParams.obscount).Segment)) * FillPattern

				Call ChartPresets.AddDataPoint(X2, Lim(1), QCPoint(3).Groups(1))
				Call ChartPresets.AddDataPoint(_chartParams.obscount, Lim(2), QCPoint(3).Groups(1))


				' Labels
				Dim LabelSubstitutesStore As LegendStructures.LabelSubstitutesType
				' The y-axis label follows the same RangeChart switch as the plotted statistic.
				If _chartParams.RangeChart = 0 Then
					LabelSubstitutesStore.LabelY = StringTable.ReadString(1018809)
				Else
					LabelSubstitutesStore.LabelY = StringTable.ReadString(1018834)
				End If

				If _chartParams.LabelVar > 0 Then
					LabelSubstitutesStore.LabelX = Names(Kind)
				Else
					LabelSubstitutesStore.LabelX = StringTable.ReadString(85120)
				End If

				LabelSubstitutesStore.LabelT = LabelSubstitutesStore.LabelY + StringTable.ReadString(233900)
				LabelSubstitutesStore.GroupLabel = StringTable.ReadString(24508)

				Call LabelSubstitutesStore.LoadVariableInfo(_chartParams.LabelVar, 0, 0)
				' Unlike the X-bar panel, this call uses RunRuleFour and passes X1 instead of 0.
				Call ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFour, _chartParams.obscount, QCPoint, LabelSubstitutesStore, Color, OldColor, IndexMap(BinCount), Headers, Bucket, Key,
								PanelObjects, _panel, X1)

			Catch ex As Exception
				' The exception is swallowed the same way as in the X-bar panel, using a different
				' string-table entry.
				ReportTitle = StringTable.ReadString(1018893)
			End Try

		End Sub


	End Class
End Namespace
