' Builds the text of a regression report in three steps: it sets the page title lines from the
' fitted distribution code, writes a per-row table of predicted values and residuals, and prints
' the matrix _regressionResults.Vc. All three read shared fields that must already be filled, such
' as _regressionResults, _messageTable, _variableNames and _rowTimes. They all write into the same
' _reportDocument, and the Ptt page filled by SetReportTitles is the page that PrintMatrixPage
' hands to the matrix printer.
Namespace Reporting
Partial Friend NotInheritable Class LifeDataAnalyzer

	''' <summary>
	''' The distribution code picks the title entry from the message table. A code outside 1 to 8
	''' keeps whatever title was already there, and that title still gets the prefix added below.
	''' </summary>
	Private Sub SetReportTitles()
		Select Case _regressionResults.distribution
			Case Is = 8
				_reportDocument.Ptt.Title = _messageTable(1)
			Case Is = 1
				_reportDocument.Ptt.Title = _messageTable(22)
			Case Is = 2
				_reportDocument.Ptt.Title = _messageTable(23)
			Case Is = 3
				_reportDocument.Ptt.Title = _messageTable(24)
			Case Is = 4
				_reportDocument.Ptt.Title = _messageTable(25)
			Case Is = 5
				_reportDocument.Ptt.Title = _messageTable(26)
			Case Is = 6
				_reportDocument.Ptt.Title = _messageTable(27)
			Case Is = 7
				_reportDocument.Ptt.Title = _messageTable(28)
		End Select

		_reportDocument.Ptt.Title = StringTable.ReadString(1277056) & _reportDocument.Ptt.Title
		_reportDocument.Ptt.Line1a = _messageTable(57)
		' Codes 3, 5 and 7 show the bare variable name, while the other codes wrap it between a
		' prefix string and a suffix string.
		Select Case _regressionResults.distribution
			Case Is = 3, 5, 7
				_reportDocument.Ptt.Line1b = _variableNames(1)
			Case Is = 2, 4, 6, 8
				_reportDocument.Ptt.Line1b = StringTable.ReadString(1109723) & _variableNames(1) & StringTable.ReadString(37224)
			Case Is = 1
				_reportDocument.Ptt.Line1b = StringTable.ReadString(1277089) & _variableNames(1) & StringTable.ReadString(37224)
			Case Else
				_reportDocument.Ptt.Line1b = _variableNames(1)
		End Select

		' The second title line is written only when _statusVarIndex is positive; otherwise Line2a
		' and Line2b keep their earlier values.
		If _statusVarIndex > 0 Then
			_reportDocument.Ptt.Line2a = _messageTable(56)
			_reportDocument.Ptt.Line2b = _variableNames(_unusedIndexC)
		End If

		' The fourth title line is filled only when the subtitle has text.
		If _linePlotParms.ReportSubTitle > "" Then
			_reportDocument.Ptt.Line4a = _messageTable(55)
			_reportDocument.Ptt.Line4b = _linePlotParms.ReportSubTitle
		End If
	End Sub

	''' <summary>
	''' Writes one table row per valid observation, from 1 to _validCount. The two header lines come
	''' before the first row only, because RowCount is set to 1 and never reset. With no valid rows,
	''' only the notes line and the layout call happen.
	''' </summary>
	Private Sub WriteDataTable()
		Dim RowCount As Integer

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(17))
		RowCount = 0
		ReDim _averageValues(_lastParamIndex)
		For _rowIndex = 1 To _validCount

			If RowCount = 0 Then
				AutoReportModule.SetReportTitleOnly(_messageTable(17), 0, _reportDocument)

				Select Case _regressionResults.distribution
					Case 3, 5, 7
						_labelText = StringTable.ReadString(306726)
					Case 2, 4, 6, 8
						_labelText = StringTable.ReadString(1277098)
					Case 1
						_labelText = StringTable.ReadString(1277109)
					Case Else
						_labelText = StringTable.ReadString(306726)
				End Select
				AutoReportModule.Invoke("", 0, StringTable.ReadString(1113488), 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(853738), 0, StringTable.ReadString(989468), 0, _reportDocument)
				AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _variableNames(1), 0, _labelText, 0, _labelText, 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, _reportDocument)

				RowCount = 1
			End If

			' The linear predictor is the dot product of coefficients B(1..Nx1) with the row's
			' design column. For example, B = (2, 0.5) and design values (1, 4) give 2 + 2 = 4.
			_linearPredictor = 0
			For _innerIndex = 1 To _regressionResults.Nx1
				_linearPredictor += _regressionResults.B(_innerIndex) * _designMatrix(_innerIndex, _rowIndex)
			Next _innerIndex

			' The array is rebuilt for each row, so values in columns 4 to 7 from one row never
			' carry into a row that skips them.
			ReDim _reportRowValues(7)
			_labelText = Trim(CStr(_rowInfos(_rowIndex).Key))
			Select Case _rowInfos(_rowIndex).Column
				Case Is = 0
					_labelText += StringTable.ReadString(306720)
				Case Is = 2
					_labelText += StringTable.ReadString(306717)
				Case Is = 3
					_labelText += StringTable.ReadString(424381)
			End Select
			_reportRowValues(1) = _labelText

			_reportRowValues(2) = ListSamples.FormatNumberValue(_rowTimes(_rowIndex), _numberFormat)
			_reportRowValues(3) = _linearPredictor

			' Rows whose time equals the -1.7E+308 marker get no transformed time, residual,
			' standardized residual or column 7.
			If _rowTimes(_rowIndex) <> -1.7E+308 Then
				' Codes 1, 2, 4, 6 and 8 transform only positive times; otherwise column 4 keeps
				' its ReDim default. For example, time 10 under Math.Log gives 2.303, and with a
				' predictor of 4 the residual is -1.697.
				Select Case _regressionResults.distribution
					Case Is = 4, 6, 8
						If (_rowTimes(_rowIndex) > 0) Then
							_reportRowValues(4) = Math.Log(_rowTimes(_rowIndex))
						End If
					Case Is = 1
						If _rowTimes(_rowIndex) > 0 Then
							_reportRowValues(4) = SpecialFunctions.LogOneMo(_rowTimes(_rowIndex))
						End If
					Case Is = 2
						If _rowTimes(_rowIndex) > 0 Then
							_reportRowValues(4) = Math.Log(_rowTimes(_rowIndex))
						End If
					Case Is = 3, 5, 7
						_reportRowValues(4) = _rowTimes(_rowIndex)
				End Select 'log time
				_reportRowValues(5) = _reportRowValues(4) - _linearPredictor


				' The residual is divided by S only when S is positive, which avoids division by
				' zero. For example, -1.697 / 0.5 = -3.394.
				If _regressionResults.S > 0 Then
					_reportRowValues(6) = _reportRowValues(5) / _regressionResults.S
					' Column 7 is -ln(1 - F) of the standardized residual, where F is the CDF
					' picked by the code. A CDF of 0.5 gives ln 2 ≈ 0.693, and a CDF of exactly 1
					' leaves the column unset because the log would be infinite.
					Select Case _regressionResults.distribution
						Case Is = 4, 5, 8
							_cdfValue = DistributionFunctions.GumbelCdf(_reportRowValues(6))
							If _cdfValue < 1.0# Then
								_reportRowValues(7) = -(Math.Log(1.0# - _cdfValue))
							End If

						Case Is = 6, 7
							_cdfValue = DistributionFunctions.LogisticCdf(_reportRowValues(6))
							If _cdfValue < 1.0# Then
								_reportRowValues(7) = -(Math.Log(1.0# - _cdfValue))
							End If

						Case Is = 1, 2, 3
							_cdfValue = DistributionFunctions.NormalCdf(_reportRowValues(6))
							If _cdfValue < 1.0# Then
								_reportRowValues(7) = -(Math.Log(1.0# - _cdfValue))
							End If
					End Select

				End If
			End If

			' Column 4 is written before column 3, so the printed order differs from the array
			' indices.
			AutoReportModule.AppendValues(_reportRowValues(1), _zeroFlag, _reportRowValues(2), _zeroFlag, _reportRowValues(4), _zeroFlag, _reportRowValues(3), _zeroFlag, _reportRowValues(5), _zeroFlag, _reportRowValues(6), _zeroFlag, _reportRowValues(7), _zeroFlag, _reportDocument, "", 0)
		Next _rowIndex

		AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub



	''' <summary>
	''' Prints Vc as a square table with one row and one column per parameter up to _lastParamIndex,
	''' or one fewer of each for distribution code 4. ExtraRows reserves four rows beyond the
	''' parameter count.
	''' </summary>
	Private Sub PrintMatrixPage()
		AutoReportModule.WriteSectionList(87, 87, _unusedCounterA, _sectionLists)
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _lastParamIndex

		MatrixPrintHelpers.ResetPrintOptions(_matrixPrinter)
		With _matrixPrinter
			.Page = _reportDocument.Ptt
			.SectionTitle = _messageTable(87)
			.Dbl = _zeroFlag
			' Clears the formats of the six columns that MaxColumns allows.
			For _varIndex = 1 To 6
				.ColFormat(_varIndex) = ""
			Next
			.NumHeaders = 1
			.BoldHeaders = -1
			.UnderlineHeaders = -1
			.BoldRowLabels = True
			.MatFormat = 1
			If _regressionResults.distribution <> 4 Then
				.NumRows = _lastParamIndex
				.NumColumns = _lastParamIndex
			Else
				.NumRows = _lastParamIndex - 1
				.NumColumns = _lastParamIndex - 1
			End If

			.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
			.MaxColumns = 6

			.LabelRuler = _rulers(6)
			.DataRuler = _rulers(6)
		End With

		' One label array serves as row and column labels. Slot 1 gets a fixed string, slots 2 to
		' Nx1 get the matching variable names, and the last slot gets a string chosen by
		' distribution. Because the last slot is written after the loop, that string wins if Nx1
		' reaches _lastParamIndex.
		ReDim _unusedLabels(_lastParamIndex)
		For _varIndex = 1 To _regressionResults.Nx1 - 1
			_unusedLabels(_varIndex + 1) = _variableNames(_varIndex + 1)		'skip 1
		Next _varIndex

		Select Case _regressionResults.distribution
			Case Is = 4, 5, 8
				_unusedLabels(_lastParamIndex) = StringTable.ReadString(1277122)
			Case Is = 1, 2, 3, 6, 7
				_unusedLabels(_lastParamIndex) = StringTable.ReadString(868656)
		End Select

		_unusedLabels(1) = StringTable.ReadString(341265)
		AutoReportModule.FillMatrixTable(0, _matrixPrinter, _regressionResults.Vc, _unusedLabels, _unusedLabels, _unusedLabels, _reportDocument, MatrixPrintHelpers.Defaults.Left)
	End Sub

End Class
End Namespace
