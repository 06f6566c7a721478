' Writes a percentage table, a matrix table, a ratio table and a footer heading block to
' _heOutput, and echoes each table's heading into the panel's notes box. Each fill routine loops
' over its rows and calls its header writer only while Depth is zero, so the header appears once
' before the first row. It then appends formatted rows and applies the same keep-together layout.
' Depth, Variance, Cursor and Payloads are class fields shared between a fill loop and its header
' writer, so FillMatrixRows must set Cursor before WriteHeaderRow reads it.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer
	''' <summary>
	''' Row buffer of eight cells: index 0 is the row label and 1 to 7 are data columns; each ReDim
	''' clears it, so columns past Cursor stay Nothing.
	''' </summary>
	Private Payloads As Object()

	Private Sub FillPercentageTable()
		Dim GSFrm As ZENDEZO.PanelFrm
		GSFrm = _panel
		StyleMapper.AppendLine(GSFrm.RichTextBox_Notes, Notes(2))
		Depth = 0
		Variance = 0
		' Depth was just reset to zero and only grows inside the loop, so WriteStandardHeaders
		' runs on the first row only.
		For _iIndex = 1 To _rowCount
			If Depth = 0 Then WriteStandardHeaders()
			Depth = Depth + 1
			' Each row's share of Frequency as a percentage, with Variance as the running total;
			' for example eigenvalue -3 and Frequency 12 give Spacing 25, and Row becomes 12, one
			' "I" per two percent.
			Spacing = Math.Abs(_eigenValues(_iIndex)) / Frequency * 100
			Variance = Variance + Spacing
			Row = CInt(Spacing / 2)
			Key = Trim(_iIndex)
			' The row whose index equals Tile gets an extra marker appended to its label.
			If _iIndex = Tile Then Key = Key & StringTable.ReadString(50523) & Notes(14)
			' A zero-length bar leaves the title text without any "I" characters.
			If Row > 0 Then
				_titleText = StringTable.ReadString(244252) & New String("I"c, Row)
			Else
				_titleText = StringTable.ReadString(244252)
			End If
			AutoReportModule.AppendValues(Key, 0, ListSamples.FormatNumberValue(_eigenValues(_iIndex), StringTable.ReadString(933700)), ValuePrecision, ListSamples.FormatNumberValue(Spacing, StringTable.ReadString(933700)), ValuePrecision, ListSamples.FormatNumberValue(Variance, StringTable.ReadString(933700)), ValuePrecision, _titleText, 0, _heOutput, "", 0)
		Next _iIndex
		' After the loop, a closing row prints Frequency itself under the label Notes(8).
		AutoReportModule.AppendValues(Notes(8), 0, ListSamples.FormatNumberValue(Frequency, StringTable.ReadString(933700)), ValuePrecision, _heOutput, "", 0)
		AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	Private Sub WriteHeaderRow()
		AutoReportModule.SetReportTitleOnly(Notes(15), 0, _heOutput)
		AutoReportModule.ApplyRulerJustifications(_rulers(5), _heOutput)
		ReDim Payloads(7)
		Payloads(0) = Notes(10)
		' Header cells are numbered labels; any columns past seven are dropped, because Payloads
		' holds only indexes 1 to 7 for data.
		For _jIndex = 1 To Cursor
			If _jIndex <= 7 Then
				Payloads(_jIndex) = Notes(16) & _jIndex
			End If
		Next _jIndex
		AutoReportModule.Invoke(Payloads(0), 0, Payloads(1), 0, Payloads(2), 0, Payloads(3), 0, Payloads(4), 0, Payloads(5), 0, Payloads(6), 0, Payloads(7), 0, _heOutput)
	End Sub
	Private Sub FillMatrixRows()
		Dim GSFrm As ZENDEZO.PanelFrm
		GSFrm = _panel
		StyleMapper.AppendLine(GSFrm.RichTextBox_Notes, Notes(15))
		' Cursor is the smaller of _totalCount and Band, or Tile when _outputMode is 1; it limits
		' both the header and the data columns.
		If _totalCount > Band Then
			Cursor = Band
		Else
			Cursor = _totalCount
		End If
		If _outputMode = 1 Then Cursor = Tile
		Depth = 0
		For _iIndex = 1 To _rowCount
			If Depth = 0 Then WriteHeaderRow()
			Depth = Depth + 1
			ReDim Payloads(7)
			For _jIndex = 1 To Cursor
				If _jIndex <= 7 Then
					' Errors is indexed by column first and row second, so each printed row reads
					' one value from every column.
					Payloads(_jIndex) = ListSamples.FormatNumberValue(Errors(_jIndex, _iIndex), StringTable.ReadString(935199))
				End If
			Next _jIndex
			Payloads(0) = Aliases(_iIndex)
			AutoReportModule.AppendValues(Payloads(0), ValuePrecision, Payloads(1), ValuePrecision, Payloads(2), ValuePrecision, Payloads(3), ValuePrecision, Payloads(4), ValuePrecision, Payloads(5), ValuePrecision, Payloads(6), ValuePrecision, Payloads(7), ValuePrecision, _heOutput, "", 0)
		Next _iIndex
		AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	Private Sub WriteSummaryLines()
		AutoReportModule.SetReportTitleOnly(Notes(22), 0, _heOutput)
		AutoReportModule.ApplyRulerJustifications(_rulers(2), _heOutput)
		AutoReportModule.Invoke(Notes(54), 0, Notes(17), 0, "", 0, Notes(20), 0, _heOutput)
		AutoReportModule.Invoke(Notes(55), 0, Notes(18), 0, StringTable.ReadString(862854), 0, Notes(21), 0, _heOutput)
	End Sub
	Private Sub FillRatioReport()
		Dim GSFrm As ZENDEZO.PanelFrm
		GSFrm = _panel
		StyleMapper.AppendLine(GSFrm.RichTextBox_Notes, Notes(22))
		ChartHelpers.PollForCancel()
		Depth = 0
		Variance = 0
		For _iIndex = 1 To Band
			If Depth = 0 Then WriteSummaryLines()
			Depth = Depth + 1
			' Alpha is the square root of |delta / Radius|, for example delta 2 and Radius 8 give
			' 0.5; when Radius is not positive, it is 0.
			If Radius > 0 Then
				Alpha = Math.Sqrt(Math.Abs(Deltas(_iIndex) / Radius))
			Else
				Alpha = 0
			End If
			' Beta is the fraction of Angle still left, floored at zero, and is then scaled to a
			' percentage; delta 3 and Angle 4 give 25, and an Angle that is not positive gives
			' 100.
			If Angle > 0 Then
				Beta = 1 - Deltas(_iIndex) / Angle
				If Beta < 0 Then Beta = 0
			Else
				Beta = 1
			End If
			Beta = 100 * Beta
			AutoReportModule.AppendValues(CStr(_iIndex), 0, ListSamples.FormatNumberValue(Deltas(_iIndex), StringTable.ReadString(917582)), ValuePrecision, ListSamples.FormatNumberValue(Alpha, StringTable.ReadString(917582)), ValuePrecision, ListSamples.FormatNumberValue(Beta, StringTable.ReadString(933700)), ValuePrecision, _heOutput, "", 0)
		Next _iIndex
		' Bottom info lines list the Style, Gamma, Radius and Angle values behind this table.
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1206544), 0, _heOutput, 0)
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _heOutput, 0)
		AutoReportModule.AddBottomInfo1Parts(Notes(23), 0, CStr(Style), ValuePrecision, _heOutput, 0)
		AutoReportModule.AddBottomInfo1Parts(Notes(24), 0, ListSamples.FormatNumberValue(Gamma, StringTable.ReadString(917582)), ValuePrecision, _heOutput, 0)
		AutoReportModule.AddBottomInfo1Parts(Notes(25), 0, ListSamples.FormatNumberValue(Radius, StringTable.ReadString(917582)), ValuePrecision, _heOutput, 0)
		AutoReportModule.AddBottomInfo1Parts(Notes(26), 0, ListSamples.FormatNumberValue(Angle, StringTable.ReadString(917582)), ValuePrecision, _heOutput, 0)
		AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _heOutput, 0)
		AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	Private Sub WriteFooter()
		ChartHelpers.PollForCancel()
		AutoReportModule.SetReportTitleOnly(Notes(40), 0, _heOutput)
		AutoReportModule.ApplyRulerJustifications(_rulers(4), _heOutput)
		' Mode 0 writes six heading columns, and every other mode writes four.
		If _outputMode = 0 Then
			AutoReportModule.Invoke("", 0, "", 0, Notes(35), 0, Notes(38), 0, Notes(35), 0, Notes(7), 0, _heOutput)
			AutoReportModule.Invoke(Notes(29), 0, Notes(32), 0, Notes(28), 0, Notes(28), 0, Notes(39), 0, Notes(39), 0, _heOutput)
		Else
			AutoReportModule.Invoke("", 0, "", 0, Notes(35), 0, Notes(38), 0, _heOutput)
			AutoReportModule.Invoke(Notes(29), 0, Notes(32), 0, Notes(28), 0, Notes(28), 0, _heOutput)
		End If
	End Sub
End Class
End Namespace
