' Builds two tabular report sections of a regression report: a data summary and a table of
' normality tests. Each method follows the same order: it appends a heading line to the notes rich
' text box and registers the section through WriteSectionList. It then resets rulers and labels
' with ResetRulers and appends rows with AppendValues, which accumulate in the shared
' _headerState. Last, it applies column and block layout to that state. Values come from
' _modelResult, and the fields _frequencyLabel, _lowerBound, _tagObject and _precision are reused
' as scratch holders between calls.
Option Strict Off
Option Explicit On
Namespace Reporting
	Partial Friend NotInheritable Class RegressionReportWriter

		Private Sub BuildDataSection()
			Dim codeA, codeB As Integer
			With _panel
				StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(582063))

				codeA = 140
				codeB = 140
				AutoReportModule.WriteSectionList(codeA, codeB, _lineCount, _sections)

				codeB = 14
				codeA = 0
				ModelBuilder2.ResetRulers(codeB, codeA, _headerState, _rulers, _labels, _modelResult)

				' Each AppendValues call writes one row of two label/value pairs: a model
				' statistic on the left and a row count on the right. Text and counts pass 0 as
				' their flag, while formatted numbers pass _doubleFlag.
				AutoReportModule.AppendValues((StringTable.ReadString(583102)), 0, _modelResult.Mdl.VLab(_modelResult.YPos), 0, StringTable.ReadString(923314), 0, _modelResult.NumRows.Total, 0, _headerState, "", 0)
				AutoReportModule.AppendValues((StringTable.ReadString(1270938)), 0, _modelResult.NAX, 0, StringTable.ReadString(923356), 0, _modelResult.NumRows.Filtered, 0, _headerState, "", 0)
				' A positive FreqPos is used as an index into the model's variable labels; zero or
				' a negative value falls back to a fixed string.
				If _modelResult.FreqPos > 0 Then
					_frequencyLabel = _modelResult.Mdl.VLab(_modelResult.FreqPos)
				Else
					_frequencyLabel = StringTable.ReadString(167297)
				End If
				AutoReportModule.AppendValues((StringTable.ReadString(614229)), 0, _frequencyLabel, 0, StringTable.ReadString(923430), 0, _modelResult.NumRows.XMissing, 0, _headerState, "", 0)
				' Each statistic is formatted with the format that _modelResult supplies for its
				' kind: FmtCorr for R-square, RBar and CV, FmtMS for MSE and RootMSE, and FmtT for
				' the weight sum and AAPError.
				AutoReportModule.AppendValues((StringTable.ReadString(861716)), 0, ListSamples.FormatNumberValue(_modelResult.RSquare, _modelResult.FmtCorr), _doubleFlag, (StringTable.ReadString(1267364)), 0, _modelResult.NumRows.FMissing, 0, _headerState, "", 0)
				AutoReportModule.AppendValues((StringTable.ReadString(1270981)), 0, ListSamples.FormatNumberValue(_modelResult.RBar, _modelResult.FmtCorr), _doubleFlag, (StringTable.ReadString(923391)), 0, _modelResult.NumRows.YMissing, 0, _headerState, "", 0)
				AutoReportModule.AppendValues((StringTable.ReadString(876668)), 0, ListSamples.FormatNumberValue(_modelResult.CV, _modelResult.FmtCorr), _doubleFlag, (StringTable.ReadString(923510)), 0, _modelResult.NumRows.Used, 0, _headerState, "", 0)
				AutoReportModule.AppendValues((StringTable.ReadString(848734)), 0, ListSamples.FormatNumberValue(_modelResult.MSE, _modelResult.FmtMS), _doubleFlag, (StringTable.ReadString(1161519)), 0, ListSamples.FormatNumberValue(_modelResult.SumWeights, _modelResult.FmtT), _doubleFlag, _headerState, "", 0)
				' The status text is chosen by override order: default, then Warning, then
				' FormError. With both Warning and FormError non-empty, the FormError string wins
				' because its check runs last.
				_frequencyLabel = StringTable.ReadString(923217)
				If Len(_modelResult.Warning) > 0 Then
					_frequencyLabel = StringTable.ReadString(923252)
				End If
				If Len(_modelResult.FormError) > 0 Then
					_frequencyLabel = StringTable.ReadString(923283)
				End If
				AutoReportModule.AppendValues((StringTable.ReadString(923473)), 0, ListSamples.FormatNumberValue(_modelResult.RootMSE, _modelResult.FmtMS), _doubleFlag, (StringTable.ReadString(923592)), 0, _frequencyLabel, 0, _headerState, "", 0)
				' The final row fills the right-hand pair with empty strings, so the row keeps the
				' same column count as the rows above it.
				AutoReportModule.AppendValues((StringTable.ReadString(923557)), 0, ListSamples.FormatNumberValue(_modelResult.AAPError, _modelResult.FmtT), _doubleFlag, (""), 0, (""), 0, _headerState, "", 0)
				' Layout calls come after all rows so they act on the completed _headerState; this
				' section's block is left-aligned.
				AutoReportModule.ScaleColumnSpacing(2, 3.0!, _headerState)
				AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
			End With
		End Sub

		Private Sub FillNormalityReport()
			Dim codeA, codeB As Integer
			With _panel
				StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1270994))

				codeA = 153
				codeB = 120
				AutoReportModule.WriteSectionList(codeA, codeB, _lineCount, _sections)

				codeB = 12
				codeA = 0
				ModelBuilder2.ResetRulers(codeB, codeA, _headerState, _rulers, _labels, _modelResult)

				' ClassifyBound fills _lowerBound, _tagObject and _precision from a statistic, its
				' probability and AlphaAssumptions. Each test must be classified right before its
				' row, because the next call overwrites these fields.
				MultiGroupAnalysis.ClassifyBound(_modelResult.SWilk, _modelResult.SWilkProb, _lowerBound, _tagObject, _modelResult.AlphaAssumptions, _precision)
				' Choose maps _precision 1 to an empty string, 2 and 3 to table strings, and any
				' other value to Nothing.
				AutoReportModule.AppendValues((StringTable.ReadString(1161080)), 0, _lowerBound, _doubleFlag, _tagObject, _doubleFlag, Choose(_precision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _headerState, "", 0)

				MultiGroupAnalysis.ClassifyBound(_modelResult.AD, _modelResult.ADProb, _lowerBound, _tagObject, _modelResult.AlphaAssumptions, _precision)
				AutoReportModule.AppendValues((StringTable.ReadString(1161105)), 0, _lowerBound, _doubleFlag, _tagObject, _doubleFlag, Choose(_precision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _headerState, "", 0)

				MultiGroupAnalysis.ClassifyBound(_modelResult.Ntd.SkewnessB1Z, _modelResult.Ntd.Sb1Prob, _lowerBound, _tagObject, _modelResult.AlphaAssumptions, _precision)
				AutoReportModule.AppendValues((StringTable.ReadString(918355)), 0, _lowerBound, _doubleFlag, _tagObject, _doubleFlag, Choose(_precision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _headerState, "", 0)

				MultiGroupAnalysis.ClassifyBound(_modelResult.Ntd.KurtosisB2Z, _modelResult.Ntd.B2prob, _lowerBound, _tagObject, _modelResult.AlphaAssumptions, _precision)
				AutoReportModule.AppendValues((StringTable.ReadString(918394)), 0, _lowerBound, _doubleFlag, _tagObject, _doubleFlag, Choose(_precision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _headerState, "", 0)

				MultiGroupAnalysis.ClassifyBound(_modelResult.Ntd.OmniK, _modelResult.Ntd.OmniProb, _lowerBound, _tagObject, _modelResult.AlphaAssumptions, _precision)
				AutoReportModule.AppendValues((StringTable.ReadString(1161138)), 0, _lowerBound, _doubleFlag, _tagObject, _doubleFlag, Choose(_precision, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _headerState, "", 0)

				' Column 4 is left-justified after the rows are added, while the block as a whole
				' is centred, unlike the left-aligned data section.
				AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _headerState)
				AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
			End With
		End Sub
	End Class
End Namespace
