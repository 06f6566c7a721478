' Builds two tabular report sections, one row per group, that share the same column ruler, header
' layout and closing page-layout call. Each method writes a title and four header rows before its
' first data row, then fills `_rowValues` for every group and appends it to `_reportBuffer`. The
' class fields `_firstPass`, `_groupIndex` and `_rowValues` are shared by both methods, so each
' method resets them itself. Optional note lines depend on `_settings.ShowNotes`.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder7

	Private Sub RenderFirstSection()
		' Resetting the flag makes the header block appear exactly once per call. If NumGroups is
		' below 1, the loop never runs, so no title or header rows are written, but the notes and
		' layout still are.
		_firstPass = 1
		' `_groupIndex` is a class field, not a local variable, so after the loop it holds
		' NumGroups + 1. For example, 4 groups leave it at 5.
		For _groupIndex = 1 To _settings.NumGroups
			If _firstPass = 1 Then
				SetReportTitleOnly(StringTable.ReadString(964812) & _settings.HeadingVar, 0, _reportBuffer)
				' Sets eight tab stops on the shared ruler 2. The first stop gets justification 0
				' and the other seven get 1. The second section reuses the same ruler values.
				SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.6, 4.6, 5.4, 6.3, 7.2, 0, 1, 1, 1, 1, 1, 1, 1)
				ApplyRulerJustifications(_rulers(2), _reportBuffer)
				' Writes four header rows, each as eight text/flag pairs in column order. The
				' first one or two columns are blank until the last row, which places HeadingGrp
				' above the group labels.
				Invoke("", 0, "", 0, StringTable.ReadString(964897), 0, StringTable.ReadString(964897), 0, StringTable.ReadString(964918), 0, StringTable.ReadString(964918), 0, StringTable.ReadString(964935), 0, StringTable.ReadString(964935), 0, _reportBuffer)
				Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, _reportBuffer)
				Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, _reportBuffer)
				Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964952), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(964961), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(964968), 0, StringTable.ReadString(825938), 0, _reportBuffer)
				_firstPass = 0
			End If

			' ReDim without Preserve discards the previous row's text. Slot 0 goes unused and
			' slots 1 to 8 map onto the eight columns.
			ReDim _rowValues(8)
			_rowValues(1) = GroupRecords(_groupIndex).Labels(1)
			' The count uses its own format string, while every other statistic shares
			' `_probFormat`.
			_rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
			_rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Quartile1, _probFormat)
			_rowValues(4) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Quartile3, _probFormat)
			_rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Margin, _probFormat)
			_rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Bias, _probFormat)
			_rowValues(7) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Theta, _probFormat)
			_rowValues(8) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Phi, _probFormat)
			' Each cell is followed by `_padding`, and the row goes to the same buffer as the
			' headers.
			AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)
		Next _groupIndex

		' Any nonzero ShowNotes value adds the note lines after all rows.
		If _settings.ShowNotes <> 0 Then
			AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
			AddFooterText(StringTable.ReadString(964977), 0, _reportBuffer, 0)
			AddFooterText(StringTable.ReadString(965139), 0, _reportBuffer, 0)
			AddFooterText(StringTable.ReadString(965240), 0, _reportBuffer, 0)
		End If
		' Applied once, after all rows and notes are in the buffer. The second section passes
		' identical layout arguments.
		ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub 'RenderFirstSection

	Private Sub RenderSecondSection()
		_firstPass = 1
		For _groupIndex = 1 To _settings.NumGroups
			If _firstPass = 1 Then
				SetReportTitleOnly(StringTable.ReadString(965357) & _settings.HeadingVar, 0, _reportBuffer)
				SetEightTabs(_rulers(2), 8, 0.5, 1.8, 2.7, 3.6, 4.6, 5.4, 6.3, 7.2, 0, 1, 1, 1, 1, 1, 1, 1)
				ApplyRulerJustifications(_rulers(2), _reportBuffer)
				' Same eight-column header scheme, but the last two header columns are left blank.
				Invoke("", 0, "", 0, StringTable.ReadString(964935), 0, StringTable.ReadString(964935), 0, StringTable.ReadString(965446), 0, StringTable.ReadString(965446), 0, "", 0, "", 0, _reportBuffer)
				Invoke("", 0, StringTable.ReadString(865845), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, "", 0, "", 0, _reportBuffer)
				Invoke("", 0, StringTable.ReadString(86279), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(825929), 0, "", 0, "", 0, _reportBuffer)
				Invoke(_settings.HeadingGrp, 0, StringTable.ReadString(964589), 0, StringTable.ReadString(964968), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(965457), 0, StringTable.ReadString(825938), 0, "", 0, "", 0, _reportBuffer)
				_firstPass = 0
			End If

			' Only slots 1 to 6 are filled, so slots 7 and 8 stay Nothing after the ReDim and line
			' up with the blank header columns.
			ReDim _rowValues(8)
			_rowValues(1) = GroupRecords(_groupIndex).Labels(1)
			_rowValues(2) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Observations, StringTable.ReadString(5922))
			_rowValues(3) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Alpha6, _probFormat)
			_rowValues(4) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Omega, _probFormat)
			_rowValues(5) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Ratio, _probFormat)
			_rowValues(6) = ListSamples.FormatNumberValue(_dataPoints(_groupIndex).Numerator, _probFormat)
			AppendValues(_rowValues(1), _padding, _rowValues(2), _padding, _rowValues(3), _padding, _rowValues(4), _padding, _rowValues(5), _padding, _rowValues(6), _padding, _rowValues(7), _padding, _rowValues(8), _padding, _reportBuffer, "", 0)
		Next _groupIndex

		' This section has three note lines instead of four, gated the same way.
		If _settings.ShowNotes <> 0 Then
			AddFooterText(StringTable.ReadString(17883), 0, _reportBuffer, 0)
			AddFooterText(StringTable.ReadString(1362605), 0, _reportBuffer, 0)
			AddFooterText(StringTable.ReadString(965630), 0, _reportBuffer, 0)
		End If
		ApplyKeepTogetherLayout(_reportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub 'RenderSecondSection

End Class
End Namespace
