' Writes the ANOVA table of a regression report into shared report state. It adds a note on the
' panel and the section heading, then an optional mean row and the whole-model row. After that it
' writes one row per model term that has a fitted column, then the error and total rows, and
' finally a keep-together layout. Values come from _modelResult and are formatted with its format
' fields, with -1.7E+308 marking a value that could not be computed. ResetRulers is called before
' the first row goes through AutoReportModule with _headerState.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

	Private Sub WriteAnovaReport()

		With _panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1270858))
		End With

		AutoReportModule.WriteSectionList(152, 2, _lineCount, _sections)
		ModelBuilder2.ResetRulers(17, 0, _headerState, _rulers, _labels, _modelResult)
		With _modelResult
			' The mean row appears only when the intercept is kept (NoInt = 0). Its df is then 1 -
			' NoInt = 1, and both sum-of-squares columns show SSMean.
			If .Mdl.NoInt = 0 Then AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - .Mdl.NoInt, _doubleFlag, "", 0, ListSamples.FormatNumberValue(.SSMean, .FmtMS), _doubleFlag, ListSamples.FormatNumberValue(.SSMean, .FmtMS), _doubleFlag, _headerState, "", 0)
		End With

		' _angle starts at the marker, so the model row keeps it unless there is an F ratio and
		' positive error df.
		_angle = -1.7E+308
		With _modelResult
			If .FRatio <> -1.7E+308 Then
				_numeratorDf = .NAX
				_denominatorDf = .DFe
				If _denominatorDf > 0 Then
					' The critical F at 1 - AlphaTests is passed to BetaCdf with NAX·FRatio as its
					' fourth argument, and the complement fills the model row's last column.
					_criticalValue = DistributionFunctions.FQuantile(1 - .AlphaTests, _numeratorDf, _denominatorDf)
					_angle = 1 - DistributionFunctions.BetaCdf(_criticalValue, _numeratorDf, _denominatorDf, _numeratorDf * .FRatio)
				End If
			End If
		End With
		AutoReportModule.AppendValues(StringTable.ReadString(583595), 0, _modelResult.NAX, _doubleFlag, ListSamples.FormatNumberValue(_modelResult.RSquare, _modelResult.FmtCorr), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.SSModel, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.MSModel, _modelResult.FmtMS), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.FRatio, _modelResult.FmtT), _doubleFlag, ListSamples.FormatNumberValue(_modelResult.FFProb, _modelResult.FmtPr), _doubleFlag, ListSamples.FormatNumberValue(_angle, _modelResult.FmtPr), _doubleFlag, _headerState, "", 0)


		With _modelResult
			_headerWritten = 1
			' Term numbering starts at 1 when the intercept is suppressed and at 2 otherwise.
			For _termNumber = 2 - .Mdl.NoInt To .Mdl.NumTerms
				With _panel
					StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1269983) + CStr(_termNumber) + StringTable.ReadString(278327) + CStr(_modelResult.Mdl.NumTerms))
				End With
				_seriesCount = 0
				' A term gets a row only if some fitted column maps to it. Indices are shifted by
				' 1 - NoInt before df(...).Term is looked up.
				For _columnIndex2 = 1 To .NAX
					_mappedIndex = .Indices(_columnIndex2) + (1 - .Mdl.NoInt)
					If .Mdl.df(_mappedIndex).Term = _termNumber Then
						_seriesCount = 1
						Exit For
					End If
				Next
				If _seriesCount = 1 Then
					If _headerWritten = 0 Then ModelBuilder2.ResetRulers(17, 0, _headerState, _rulers, _labels, _modelResult)
					' The term's sum of squares is SSModel minus Terms(t).R2·SST, clamped at zero.
					' For example, SSModel 50 and R2·SST 38 give 12; with 2 df the mean square is
					' 6, and with MSError 3 the F is 2.
					_interceptValue = .SSModel - .Mdl.Terms(_termNumber).R2 * .SST
					If _interceptValue < 0 Then _interceptValue = 0
					If .SSTotal > 0 Then 'Added for bug when 'Suppress Intercept' and ss=0 or n = 0.
						_slopeValue = _interceptValue / .SSTotal
					Else
						_slopeValue = 0
					End If
					_termDegrees = .Mdl.Terms(_termNumber).NumDF
					_meanValue = _interceptValue / _termDegrees
					' With no positive error mean square, the F, its p-value and the last column
					' all get the marker.
					If .MSError > 0 Then
						_maxValue = _meanValue / .MSError
						_minValue = 1 - DistributionFunctions.FDistributionCdf(_maxValue, _termDegrees, .DFe)
						If .DFe > 0 Then _criticalValue = DistributionFunctions.FQuantile(1 - .AlphaTests, _termDegrees, .DFe) : _angle = 1 - DistributionFunctions.BetaCdf(_criticalValue, _termDegrees, .DFe, _termDegrees * _maxValue)
					Else
						_maxValue = -1.7E+308
						_minValue = -1.7E+308
						_angle = -1.7E+308
					End If
					_rowValues2 = {Nothing, .Mdl.Terms(_termNumber).NameCase, _termDegrees, ListSamples.FormatNumberValue(_slopeValue, .FmtCorr), ListSamples.FormatNumberValue(_interceptValue, .FmtMS), ListSamples.FormatNumberValue(_meanValue, .FmtMS), ListSamples.FormatNumberValue(_maxValue, .FmtT), ListSamples.FormatNumberValue(_minValue, .FmtPr), ListSamples.FormatNumberValue(_angle, .FmtPr)}
					AutoReportModule.AddModelRow(8, .SkipChars, _rowValues2, _doubleFlag, _headerState)
					_headerWritten = _headerWritten + 1
				End If
			Next
			' The error row's ratio column is 1 - RSquare, left blank when RSquare is negative.
			If .RSquare >= 0 Then _rowValues2(3) = ListSamples.FormatNumberValue(1 - .RSquare, .FmtCorr) Else _rowValues2(3) = ""
			AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, .DFe, _doubleFlag, _rowValues2(3), _doubleFlag, ListSamples.FormatNumberValue(.SSError, .FmtMS), _doubleFlag, ListSamples.FormatNumberValue(.MSError, .FmtMS), _doubleFlag, _headerState, "", 0)
			If (.Mdl.NoInt = 0) Then _rowValues2(3) = StringTable.ReadString(876557) Else _rowValues2(3) = StringTable.ReadString(525888)
			' Total df is N + NoInt - 1, so 20 cases give 19 with an intercept and 20 without. The
			' ratio column is always 1.
			AutoReportModule.AppendValues(_rowValues2(3), 0, .N + .Mdl.NoInt - 1, _doubleFlag, ListSamples.FormatNumberValue(1, .FmtCorr), _doubleFlag, ListSamples.FormatNumberValue(.SSTotal, .FmtMS), _doubleFlag, ListSamples.FormatNumberValue(.MSTotal, .FmtMS), _doubleFlag, _headerState, "", 0)
			AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End With

	End Sub

End Class
End Namespace
