' Writes two report tables for a fitted model, each announced by a line in the form's notes box
' and then built through AutoReportModule. WriteModelSummary builds a variance table: header rows,
' an optional row when _model.Mdl.NoInt is 0, then model, error and total rows, with a power
' column and footnote only when ComputePower is positive. WritePressSummary sets each
' Press-prefixed statistic beside its ordinary-fit counterpart. Both use the same sequence: note
' line, SetReportTitleOnly, header rows via Invoke, data rows via AppendValues, and finally
' ApplyKeepTogetherLayout with identical layout arguments. They share _model, _rowCount,
' _rowValues and HeaderInfo with the rest of the class.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter


	Private Sub WriteModelSummary()

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1267095))

		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267166), 0, HeaderInfo)

		AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, "", 0, HeaderInfo)

		AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, HeaderInfo)

		' The last heading is left empty unless ComputePower is positive, so the power column is
		' labelled only when power will be computed.
		AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, If(_model.ComputePower <= 0, "", StringTable.ReadString(920021)), 0, HeaderInfo)

		' Gives nine slots (0 to 8), though only index 3 is used below, as scratch text for the
		' R-squared cells.
		ReDim _rowValues(8)

		If _model.Mdl.NoInt = 0 Then
			' In this branch 1 - NoInt is 1, so SSMean over one degree of freedom equals itself
			' and fills both the sum-of-squares and mean-square cells.
			AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - _model.Mdl.NoInt, _rowCount, "", 0, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.SSMean, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)
		End If

		' -1.7E+308 marks "not computed"; FRatio is checked against the same marker, and power
		' stays at it unless every condition below passes.
		ComputedPower = -1.7E+308
		If _model.FRatio <> -1.7E+308 Then
			ModelDf = _model.NAX
			ErrorDf = _model.DFe
			If ErrorDf > 0 Then
				' Skipped when error degrees of freedom are 0 or fewer; with alpha 0.05 this asks
				' for the 0.95 quantile.
				CriticalF = DistributionFunctions.FQuantile(1 - _model.AlphaTests, ModelDf, ErrorDf)
				If _model.ComputePower > 0 Then
					' The last argument is ModelDf times FRatio; for example, NAX 2 and F 5 give
					' 10.
					ComputedPower = 1 - DistributionFunctions.BetaCdf(CriticalF, ModelDf, ErrorDf, ModelDf * _model.FRatio)
				End If
			End If
		End If

		' A negative RSquare yields a blank cell instead of a formatted number.
		If _model.RSquare >= 0 Then
			_rowValues(3) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))
		Else
			_rowValues(3) = ""
		End If

		AutoReportModule.AppendValues(Labels2(19), 0, _model.NAX, _rowCount, _rowValues(3), _rowCount, ListSamples.FormatNumberValue(_model.SSModel, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.MSModel, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.FRatio, _model.Fmt(12)), _rowCount, ListSamples.FormatNumberValue(_model.FFProb, _model.Fmt(8)), _rowCount, ListSamples.FormatNumberValue(ComputedPower, _model.Fmt(8)), _rowCount, HeaderInfo, "", 0)

		If _model.RSquare >= 0 Then
			' The error row shows the complement, so R-squared 0.8 prints as 0.2.
			_rowValues(3) = ListSamples.FormatNumberValue(1 - _model.RSquare, _model.Fmt(2))
		Else
			_rowValues(3) = ""
		End If

		AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, _model.DFe, _rowCount, _rowValues(3), _rowCount, ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.MSError, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

		If _model.Mdl.NoInt = 0 Then
			_rowValues(3) = StringTable.ReadString(825473)
		Else
			_rowValues(3) = StringTable.ReadString(525888)
		End If

		' Degrees of freedom are N + NoInt - 1: with N 20, NoInt 0 gives 19 and NoInt 1 gives 20.
		AutoReportModule.AppendValues(_rowValues(3), 0, _model.N + _model.Mdl.NoInt - 1, _rowCount, "", _rowCount, ListSamples.FormatNumberValue(_model.SSTotal, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.MSTotal, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

		If _model.ComputePower > 0 Then
			' The footnote places the alpha text between two fixed strings, matching the condition
			' that filled the power column.
			AutoReportModule.AddFooterText(StringTable.ReadString(1163829) & _model.AlphaTestsStr & StringTable.ReadString(201514), 0, HeaderInfo, 0)
		End If

		AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

	Private Sub WritePressSummary()

		Dim groupCount As Integer

		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1267223))

		' Either FmtV entry being 0 forces groupCount to 0, so Add only receives two nonzero
		' values.
		If _model.FmtV(6) = 0 Or _model.FmtV(2) = 0 Then
			groupCount = 0
		Else
			groupCount = SpecialFunctions.Add(_model.FmtV(2), _model.FmtV(6))
		End If

		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(653798), 0, HeaderInfo)

		AutoReportModule.Invoke("", 0, StringTable.ReadString(1159675), 0, StringTable.ReadString(1159675), 0, HeaderInfo)

		AutoReportModule.Invoke("", 0, StringTable.ReadString(649375), 0, StringTable.ReadString(848852), 0, HeaderInfo)

		AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(14010), 0, StringTable.ReadString(14010), 0, HeaderInfo)

		' Each row pairs a Press-based value with an ordinary one: Press with SSError, PressAbs
		' with SumAbsResid, then PressR2 with RSquare.
		AutoReportModule.AppendValues(StringTable.ReadString(1159684), 0, ListSamples.FormatNumberValue(_model.Press, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.SSError, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

		AutoReportModule.AppendValues(StringTable.ReadString(1159733), 0, ListSamples.FormatNumberValue(_model.PressAbs, _model.Fmt(6)), _rowCount, ListSamples.FormatNumberValue(_model.SumAbsResid, _model.Fmt(6)), _rowCount, HeaderInfo, "", 0)

		AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(_model.PressR2, _model.Fmt(2)), _rowCount, ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2)), _rowCount, HeaderInfo, "", 0)

		AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
