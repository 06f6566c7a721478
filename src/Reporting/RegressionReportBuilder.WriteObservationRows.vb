' Builds a per-observation table in _reportTable for one regression model. ComputeObservationStats
' fills the _currentStat field for each used row, and the selected _outputMode (1, 2 or 3) then
' decides which statistics are formatted into one row. A row is written only when AllRows is 1 or
' EndValue equals -1.7E+308. A title and three header lines go in just before the first written
' row, and the table layout is applied once after the loop. The loop keeps its state in class
' fields, so the method is not reentrant.
Imports System.Math

Namespace Reporting

	Partial Friend NotInheritable Class RegressionReportBuilder

#Region "Level1"

#End Region

#Region "Preview"
#Region "ML Factor Slopes One Y"
		Private Sub WriteObservationRows()

			' The whole table is skipped when Nobs exceeds GlobalSettings.DefaultRowHeight, and no
			' layout is applied in that case.
			If _modelResults.Nobs > GlobalSettings.DefaultRowHeight Then
				Return
			End If

			' The counter is reset so that the headers are emitted again on every call.
			_printedRowCount = 0

			' This changes the shared _modelResults object, so callers see DfBetasFlag as 2
			' afterwards if it was 0.
			If _modelResults.DfBetasFlag = 0 Then _modelResults.DfBetasFlag = 2

			For _rowIndex = 1 To _modelResults.Nobs
				' A cancel poll runs once every 100 observations, for example at 100 and 200,
				' rather than on every row.
				If _rowIndex Mod 100 = 0 Then ChartHelpers.PollForCancel()
				' RowUsed maps a loop position to a stored row number, and Abs is taken of it when
				' the row is printed.
				_currentRowUsed = _modelResults.ArrayData.RowUsed(_rowIndex)
				RegressionCalculations.ComputeObservationStats(_currentRowUsed, _currentStat, _modelResults)
				' Re-dimensioning clears slots 0 to 7 on every row, so any column that a mode does
				' not set is passed as an empty value instead of a value left from the previous
				' row.
				ReDim _rowValues(7)
				Select Case _outputMode
					Case 1
						' Or evaluates both operands, and either condition is enough to print the
						' row.
						If _modelResults.AllRows = 1 Or _currentStat.EndValue = -1.7E+308 Then
							' The headers are written only before the first row that passes the
							' filter, so a table where no row passes gets no headers.
							If _printedRowCount = 0 Then
								AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266115), 0, _reportTable)
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _modelResults.ConfLevelStr & StringTable.ReadString(991125), 0, "", 0, _reportTable)
								AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) + _modelResults.Mdl.VLab(_modelResults.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266214), 0, "", 0, _reportTable)
								AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportTable)
							End If
							_printedRowCount += 1
							_rowValues(1) = Abs(_currentRowUsed)
							_rowValues(2) = ListSamples.FormatNumberValue(_currentStat.EndValue, _modelResults.FmtY)
							_rowValues(3) = ListSamples.FormatNumberValue(_currentStat.Curve.Beta, _modelResults.FmtY)
							_rowValues(4) = ListSamples.FormatNumberValue(_currentStat.Curve.RangeBounds.SE, _modelResults.FmtY)
							_rowValues(5) = ListSamples.FormatNumberValue(_currentStat.Curve.RangeBounds.Lower, _modelResults.FmtY)
							_rowValues(6) = ListSamples.FormatNumberValue(_currentStat.Curve.RangeBounds.Upper, _modelResults.FmtY)
							AutoReportModule.AppendValues(_rowValues(1), _zeroValue, _rowValues(2), _zeroValue, _rowValues(3), _zeroValue, _rowValues(4), _zeroValue, _rowValues(5), _zeroValue, _rowValues(6), _zeroValue, _reportTable, "", 0)
						End If
					Case 2
						' Mode 2 mirrors mode 1 but uses its own title and header strings, and it
						' reads RangeLimits instead of RangeBounds.
						If _modelResults.AllRows = 1 Or _currentStat.EndValue = -1.7E+308 Then
							If _printedRowCount = 0 Then
								AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1266267), 0, _reportTable)
								AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _modelResults.ConfLevelStr & StringTable.ReadString(1190982), 0, "", 0, _reportTable)
								AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) + _modelResults.Mdl.VLab(_modelResults.YPos), 0, "", 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1266378), 0, "", 0, _reportTable)
								AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportTable)
							End If
							_printedRowCount += 1
							_rowValues(1) = Abs(_currentRowUsed)
							_rowValues(2) = ListSamples.FormatNumberValue(_currentStat.EndValue, _modelResults.FmtY)
							_rowValues(3) = ListSamples.FormatNumberValue(_currentStat.Curve.Beta, _modelResults.FmtY)
							_rowValues(4) = ListSamples.FormatNumberValue(_currentStat.Curve.RangeLimits.SE, _modelResults.FmtY)
							_rowValues(5) = ListSamples.FormatNumberValue(_currentStat.Curve.RangeLimits.Lower, _modelResults.FmtY)
							_rowValues(6) = ListSamples.FormatNumberValue(_currentStat.Curve.RangeLimits.Upper, _modelResults.FmtY)
							AutoReportModule.AppendValues(_rowValues(1), _zeroValue, _rowValues(2), _zeroValue, _rowValues(3), _zeroValue, _rowValues(4), _zeroValue, _rowValues(5), _zeroValue, _rowValues(6), _zeroValue, _reportTable, "", 0)
						End If
					Case 3
						' Mode 3 has five header columns, and slot 6 is never set, so its last
						' value column stays empty.
						If _modelResults.AllRows = 1 Or _currentStat.EndValue = -1.7E+308 Then
							If _printedRowCount = 0 Then
								AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, _reportTable)
								AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(102285), 0, _reportTable)
								AutoReportModule.Invoke("", 0, StringTable.ReadString(982811) + _modelResults.Mdl.VLab(_modelResults.YPos), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, _reportTable)
								AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, _reportTable)
							End If
							_printedRowCount += 1
							_rowValues(1) = Abs(_currentRowUsed)
							_rowValues(2) = ListSamples.FormatNumberValue(_currentStat.EndValue, _modelResults.FmtY)
							_rowValues(3) = ListSamples.FormatNumberValue(_currentStat.Curve.Beta, _modelResults.FmtY)
							_rowValues(4) = ListSamples.FormatNumberValue(_currentStat.Curve.T, _modelResults.FmtY)
							' The percentage is computed only when abs(EndValue) exceeds
							' ChartScale and neither value equals -1.7E+308. In any other case
							' slot 5 stays empty.
							If (Abs(_currentStat.EndValue) > GlobalSettings.ChartScale) And (_currentStat.EndValue <> -1.7E+308) And (_currentStat.Curve.T <> -1.7E+308) Then
								' The ratio is abs(T / EndValue) times 100. For example, T = 2 and
								' EndValue = -8 give 25. The result is then formatted with FmtT
								' rather than FmtY.
								_rowValues(5) = Abs(_currentStat.Curve.T / _currentStat.EndValue) * 100
								_rowValues(5) = ListSamples.FormatNumberValue(_rowValues(5), _modelResults.FmtT)
							End If
							AutoReportModule.AppendValues(_rowValues(1), _zeroValue, _rowValues(2), _zeroValue, _rowValues(3), _zeroValue, _rowValues(4), _zeroValue, _rowValues(5), _zeroValue, _rowValues(6), _zeroValue, _reportTable, "", 0)
						End If
				End Select
			Next _rowIndex

			' The layout is applied after the loop even when no row was printed, as long as the
			' early Nobs check passed.
			AutoReportModule.ApplyReportLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
		End Sub
#End Region

#End Region

	End Class
End Namespace
