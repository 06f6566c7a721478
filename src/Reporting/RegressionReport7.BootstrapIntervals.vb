' Writes the bootstrap-interval section of a regression report into the shared _reportState.
' WriteReport4 sets the alpha count, writes the section list, and calls WriteHeader. It then
' either writes a single trouble notice and stops, or writes interval rows for each statistic and
' for every X value, plus footer text. After layout it resets _headerLabels, calls
' WritePanelObjects, and syncs state only when _modelCount is positive.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7


	Private Sub WriteReport4()

		' _alphaCount has a floor of 6, so NAlphas 4 gives 6 and NAlphas 9 gives 9. The row
		' writers below still receive the raw NAlphas.
		If _linReg.BootstrapType.NAlphas < 6 Then
			_alphaCount = 6
		Else
			_alphaCount = _linReg.BootstrapType.NAlphas
		End If

		Dim RowA As Integer = 57
		Dim ColA As Integer = 57

		AutoReportModule.WriteSectionList(RowA, ColA, _sectionCount, _sectionLists)

		WriteHeader()

		' With a nonzero Trouble, the section holds only a blank line and one message. Layout runs
		' with True as its third argument, and the early exit skips rows, footers, panels and
		' sync.
		If _linReg.BootstrapType.Trouble <> 0 Then
			AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(953577), 0, _reportState, 3)
			AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			Exit Sub
		End If

		Dim Input As String
		' The B0 row here and the Bo0 row below are written only when NoInt is 0. Every other
		' statistic row is unconditional.
		If _linReg.BootstrapType.NoInt = 0 Then
			Input = StringTable.ReadString(341265)
			RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatSlope, _linReg.FormatProbability, _linReg.BootstrapType.LRB.B0, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		End If

		Input = StringTable.ReadString(1030345)
		RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatSlope, _linReg.FormatProbability, _linReg.BootstrapType.LRB.B1, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		Input = StringTable.ReadString(203780)
		RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatRSquared, _linReg.FormatProbability, _linReg.BootstrapType.LRB.r, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		Input = StringTable.ReadString(653860)
		RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatRSquared, _linReg.FormatProbability, _linReg.BootstrapType.LRB.R2, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		Input = StringTable.ReadString(1162143)
		RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatStandardError, _linReg.FormatProbability, _linReg.BootstrapType.LRB.S, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)

		If _linReg.BootstrapType.NoInt = 0 Then
			Input = StringTable.ReadString(1162196)
			RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatSlope, _linReg.FormatProbability, _linReg.BootstrapType.LRB.Bo0, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		End If
		Input = StringTable.ReadString(1162237)
		RegressionReport3.WriteBootDetailRows(Input, _linReg.FormatSlope, _linReg.FormatProbability, _linReg.BootstrapType.LRB.Bo1, _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)


		' The loop runs 1-based over NXVals, so with NXVals at 0 it writes no rows. Each label
		' joins the X caption, a separator and the formatted X value, prefixed by another string
		' and the Y caption. Values are formatted with FormatY from YCL.
		For _outcomeCount = 1 To _linReg.NXVals
			Conclusion = _linReg.Collab(_linReg.XPartition) + StringTable.ReadString(566560) + ListSamples.FormatNumberValue(_linReg.XVals(_outcomeCount), _linReg.FormatX)
			Conclusion = StringTable.ReadString(953831) + _linReg.Collab(_linReg.YPartition) + StringTable.ReadString(950758) + Conclusion
			RegressionReport3.WriteBootDetailRows(Conclusion, _linReg.FormatY, _linReg.FormatProbability, _linReg.BootstrapType.LRB.YCL(_outcomeCount), _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		Next _outcomeCount

		' This loop builds the same label with a different prefix string and reads YPL. Both loops
		' use the _outcomeCount field as their counter, so afterwards it holds NXVals + 1.
		For _outcomeCount = 1 To _linReg.NXVals
			Conclusion = _linReg.Collab(_linReg.XPartition) + StringTable.ReadString(566560) + ListSamples.FormatNumberValue(_linReg.XVals(_outcomeCount), _linReg.FormatX)
			Conclusion = StringTable.ReadString(1162270) + _linReg.Collab(_linReg.YPartition) + StringTable.ReadString(950758) + Conclusion
			RegressionReport3.WriteBootDetailRows(Conclusion, _linReg.FormatY, _linReg.FormatProbability, _linReg.BootstrapType.LRB.YPL(_outcomeCount), _linReg.BootstrapType.NAlphas, _linReg.BootstrapType.Alpha, _linReg.DoubleFlag, _reportState)
		Next _outcomeCount

		' Method 0 selects one text and any other value selects the other. CL_Type below follows
		' the same rule for _clLabel.
		If _linReg.BootstrapType.Method = 0 Then
			Conclusion = StringTable.ReadString(868294)
		Else
			Conclusion = StringTable.ReadString(58383)
		End If

		If _linReg.BootstrapType.CL_Type = 0 Then
			_clLabel = StringTable.ReadString(148695)
		Else
			_clLabel = StringTable.ReadString(954008)
		End If

		' The & operator converts Nb to a string inside this single footer sentence.
		Conclusion = StringTable.ReadString(954029) & Conclusion & StringTable.ReadString(954066) & _clLabel & StringTable.ReadString(954119) & _linReg.BootstrapType.Nb & StringTable.ReadString(37484)
		AutoReportModule.AddFooterText(Conclusion, 0, _reportState, 0)

		' The seed footer depends on SeedWasGenerated as well as the seed value, since both go to
		' FormatSeed.
		Conclusion = TextBuilder.FormatSeed(_linReg.BootstrapType.RandomSeed, _linReg.BootstrapType.SeedWasGenerated, StringTable.ReadString(566560)) + StringTable.ReadString(201514)
		AutoReportModule.AddFooterText(Conclusion, 0, _reportState, 0)

		' Clearing Conclusion and _clLabel keeps this section's text from carrying over to later
		' writers that reuse these fields.
		Conclusion = ""
		_clLabel = ""
		' Error details are added only when Notes is exactly 1, preceded by a blank footer line.
		If _linReg.Notes = 1 Then
			AutoReportModule.AddFooterText("", 0, _reportState, 0)
			RegressionReport3.ShowErrorDetails(21, _reportState)
		End If

		' Columns 2 and 3 are rescaled by 0.5 before the layout call, so the layout sees the
		' narrowed spacing.
		AutoReportModule.ScaleColumnSpacings(New Integer() {2, 3}, 0.5F, _reportState)

		' This call matches the one on the trouble path except that the third argument is False.
		AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		' ReDim without Preserve gives five empty elements, indices 0 to 4, and discards earlier
		' labels before panel objects are written.
		ReDim _headerLabels(4)

		WritePanelObjects()

		If _modelCount > 0 Then
			_reportState.PictureSizeFlag = _linReg.PictureSizeFlag
			_reportState.FirstSectionTitle = 1
			AutoReportModule.SyncState(_modelCount, StringTable.ReadString(883428), 58, 58, 21, _headerLabels, _sectionCount, _sectionTitles, _rulers, _sectionLists, _reportState)
		End If

	End Sub


	Private Sub WriteHeader()

		' Polling for cancel happens before any header output is added. The title, ruler 15
		' justification and two header rows then follow in order.
		ChartHelpers.PollForCancel()

		AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(883393), "", 0, _reportState)

		AutoReportModule.ApplyRulerJustifications(_rulers(15), _reportState)

		AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, _reportState)

		AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportState)

	End Sub

End Class
End Namespace
