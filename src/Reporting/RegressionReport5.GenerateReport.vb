' Builds a regression sums-of-squares table. It writes a note line and a section list, then walks
' the model's selected predictors. On the first pass it writes three header rows, and for every
' predictor it adds one six-column row, with all report calls sharing _reportState so that header
' rows precede data rows.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5
	''' <summary>
	''' Row buffer rebuilt for each predictor; slot 0 stays empty and slots 1 to 6 carry the
	''' columns.
	''' </summary>
	Private _rowValues As Object()

	Private Sub GenerateReport()
		With _panel
			Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1269855))


			' Reset to zero so the header block is written only on the first loop pass.
			HeaderCount = 0
			'Set up report listing here
			Call AutoReportModule.WriteSectionList((34), (63), SectionIndex, _sectionLists)
			' If NAX is below 1, the loop body never runs and neither headers nor rows are
			' written.
			For _loopIndex = 1 To _model.NAX
				' Indices maps the loop position to the model's own predictor index used by every
				' column lookup.
				RowIndex = _model.Indices(_loopIndex)

				'Adjust for first run
				If HeaderCount = 0 Then
					'column headers
					Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887455), 0, _reportState)
					Call AutoReportModule.Invoke("", 0, StringTable.ReadString(847078), 0, StringTable.ReadString(847127), 0, StringTable.ReadString(280738), 0, "", 0, "", 0, _reportState)
					Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(736004), 0, StringTable.ReadString(829150), 0, _reportState)
					Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(203780), 0, _reportState)

				End If
				HeaderCount = HeaderCount + 1
				_rowValues = New Object(6) {}
				_rowValues(1) = _model.Mdl.XLab(RowIndex)
				' Scales SquaredR2 by SSTotal; for example, 0.25 with SSTotal 400 gives 100.
				_rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(RowIndex) * _model.SSTotal, _model.Fmt(6))
				_rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.IncSeqSS(RowIndex), _model.Fmt(6))
				_rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.LastSS(RowIndex), _model.Fmt(6))
				' Correlation columns use format slot 2, while sums-of-squares columns use slot 6.
				_rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.SimpleCorr(RowIndex), _model.Fmt(2))
				_rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.PartialCorr(RowIndex), _model.Fmt(2))
				' The count 6 matches the filled slots 1 to 6 of _rowValues.
				Call AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, DefaultInt, _reportState)
			Next _loopIndex

			'----------------> End of SSB Results
			Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 1 / 4, 1 / 2, 1, 1 / 2, 1 / 2, 1 / 2, 1 / 2, 1 / 4, 1 / 4, 1 / 4, 1 / 2, 1 / 2)


		End With

	End Sub

End Class
End Namespace
