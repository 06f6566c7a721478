' Writes two tables into the shared report buffer, one row per group, and both methods use the
' same sequence. On the first pass each writes a title, an eight-stop ruler and four header rows;
' it then appends one formatted row per group, adds optional footer notes and applies the
' keep-together layout. WriteReport fills its columns from each group's StatisticLimit values
' after ConvertAngleUnits, while WriteGroupReport uses Residual, Kappa0 and HypoFifth without
' conversion. Both methods reuse the fields _firstPass, _groupIndex and _rowValues, and they index
' _dataPoints and GroupRecords from 1 to NumGroups.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

#Region " Private Variables and Class Instances "

#End Region
#Region " Group Output Procedures "

	Private Sub WriteReport()

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'	Output Groups
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''''
		'	Check for page change between
		'	Groups.
		''''''''''''''''''''''''''''''''''''''''''
		_firstPass = 1

		' If NumGroups is below 1, the loop body never runs, so no title or header is written, but
		' the notes and layout steps below still run.
		For _groupIndex = 1 To _settings.NumGroups
			' _firstPass is cleared at the end of this block, so the title and header are written
			' once, before the first group's row, not once per group.
			If _firstPass = 1 Then
				''''''''''''''''''''''''''''''''''''''''
				'	Print Titles, Footers, explanation
				'	text, and table heading.
				''''''''''''''''''''''''''''''''''''''''
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(964544) & _settings.HeadingVar, 0, _reportBuffer)
				' The count 8 is followed by eight stops from 0.5 to 7, then eight flags that set
				' the first column to 0 and the other seven to 1; these stops line up with the
				' eight cells given to Invoke and AppendValues.
				AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.8, 3.8, 4.8, 5.8, 6.8, 7, 0, 1, 1, 1, 1, 1, 1, 1)
				AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
				' Each header row passes eight pairs of text and 0, one pair per stop. Here the
				' fourth and fifth cells add CAlphaStr to two different strings, while the rows
				' below repeat one text across those two columns.
				AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(370220) & _settings.CAlphaStr, 0, StringTable.ReadString(370291) & _settings.CAlphaStr, 0, StringTable.ReadString(130270), 0, "", 0, "", 0, _reportBuffer)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(931403), 0, "", 0, "", 0, _reportBuffer)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(185055), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, _reportBuffer)
				' The group heading sits in the first cell of the last header row, above the group
				' labels written to column 1.
				AutoReportModule.Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964596), 0, StringTable.ReadString(964611), 0, StringTable.ReadString(964611), 0, StringTable.ReadString(185055), 0, "", 0, "", 0, _reportBuffer)
				_firstPass = 0
			End If

			''''''''''''''''''''''''''''''''''''''''''
			'	Print Group using append.
			''''''''''''''''''''''''''''''''''''''''''
		ReDim _rowValues(8)
		' The ReDim just above resets all nine slots for each group, so slot 0 is never used and
		' slots 7 and 8 keep their default value rather than a previous group's text.
		_rowValues(1) = GroupRecords(_groupIndex).Labels(1)
		' The observation count uses a fixed format string from the table, whereas the four
		' statistic columns share _valueFormat.
		_rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
		' Value, Lower, Upper and SE each pass through ConvertAngleUnits with 1 and the current
		' DataType before formatting, so all four columns use the same units.
		_rowValues(3) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).StatisticLimit.Value, _settings.DataType), _valueFormat)
		_rowValues(4) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).StatisticLimit.Lower, _settings.DataType), _valueFormat)
		_rowValues(5) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).StatisticLimit.Upper, _settings.DataType), _valueFormat)
		_rowValues(6) = ListSamples.FormatNumberValue(RoseCalculations.ConvertAngleUnits(1, _dataPoints(_groupIndex).StatisticLimit.SE, _settings.DataType), _valueFormat)
		AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)

		Next _groupIndex
		' Notes are appended after every group row, so they follow the table.
		If _settings.ShowNotes <> 0 Then
			AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
			AutoReportModule.AddFooterText(StringTable.ReadString(1360942), 0, _reportBuffer, 0)
		End If
		' Layout is applied last, once the title, header, rows and notes are all in _reportBuffer.
		AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)


	End Sub
	''' <summary>
	''' Follows the same steps as WriteReport, but its stops run from 0.5 to 7.8 and column 7 is
	''' filled.
	''' </summary>
	Private Sub WriteGroupReport()

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'	Output Groups
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

		''''''''''''''''''''''''''''''''''''''''''
		'	Check for page change between
		'	Groups.
		''''''''''''''''''''''''''''''''''''''''''
		_firstPass = 1

		For _groupIndex = 1 To _settings.NumGroups
			If _firstPass = 1 Then
				''''''''''''''''''''''''''''''''''''''''
				'	Print Titles, Footers, explanation
				'	text, and table heading.
				''''''''''''''''''''''''''''''''''''''''
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1361126) & _settings.HeadingVar, 0, _reportBuffer)
				AutoReportModule.SetEightTabs(_rulers(2), 8, 0.5, 2, 3.1, 4.2, 5.2, 6.2, 7.2, 7.8, 0, 1, 1, 1, 1, 1, 1, 1)
				AutoReportModule.ApplyRulerJustifications(_rulers(2), _reportBuffer)
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(825929), 0, "", 0, _reportBuffer)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(667430), 0, "", 0, StringTable.ReadString(1361245), 0, StringTable.ReadString(1361245), 0, "", 0, _reportBuffer)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(967827), 0, StringTable.ReadString(967827), 0, StringTable.ReadString(316863), 0, StringTable.ReadString(1361262), 0, StringTable.ReadString(1361262), 0, "", 0, _reportBuffer)
				AutoReportModule.Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(965828), 0, StringTable.ReadString(1361281), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1361298), 0, StringTable.ReadString(1361317), 0, "", 0, _reportBuffer)
				_firstPass = 0
			End If

			''''''''''''''''''''''''''''''''''''''''''
			'	Print Group using append.
			''''''''''''''''''''''''''''''''''''''''''
		ReDim _rowValues(8)
		_rowValues(1) = GroupRecords(_groupIndex).Labels(1)
		_rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
		' Residual is formatted as stored, without the ConvertAngleUnits step that WriteReport
		' applies.
		_rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Residual, _valueFormat)
		' Kappa0 comes from the settings rather than from the group, so this column repeats one
		' value on every row.
		_rowValues(4) = ListSamples.FormatNumberValue(_settings.Kappa0, _valueFormat)
		' The three HypoFifth values use _probFormat; slot 8 stays unfilled, which matches the
		' empty eighth header cell.
		_rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFifth.Value, _probFormat)
		_rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFifth.Prob1, _probFormat)
		_rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).HypoFifth.Prob2, _probFormat)
		AutoReportModule.AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)

		Next _groupIndex
		If _settings.ShowNotes <> 0 Then
			AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
			' Two extra note lines follow the shared first note here, where WriteReport adds only
			' one.
			AutoReportModule.AddFooterText(StringTable.ReadString(1361336), 0, _reportBuffer, 0)
			AutoReportModule.AddFooterText(StringTable.ReadString(1361534), 0, _reportBuffer, 0)
		End If
		AutoReportModule.ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)


	End Sub

#End Region
End Class
End Namespace
