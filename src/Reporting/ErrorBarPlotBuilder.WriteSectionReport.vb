' Writes a report table of estimates by group, study and level, with one header block before the
' first data row and footers after all groups. For each group it loops over the studies and each
' study's levels. On a study's first level it writes group and study caption cells, then it writes
' one data row per level: label, mean, SE, T, probability, and optionally an adjusted probability,
' followed by a significance mark. The table has six or seven columns, depending on whether a
' multiple-test adjustment is set. The counter _rowsWritten is reset here and decides when the
' header is written, and ReportStage plus a keep-together layout finish the output.
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder


#Region " WriteSectionReport "


	Private Sub WriteSectionReport()

		Dim Row, _DF1, _Group As Integer ' Counter used to step through each row
		Dim _Lines As Integer
		Dim _Test As Boolean

		' Both guards look only at group 0, so an empty first group ends the report even if later
		' groups hold rows.
		If Sections2(0).RowCount = 0 Then Exit Sub ' No Groups
		If Sections2(0).ResponseCount = 0 Then Exit Sub ' No Y's

		' Reset so the header block below fires on the first data row of this call, not once per
		' group.
		_rowsWritten = 0
		With Panel

			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(925154))
		End With

		For _Group = 0 To _lastGroupIndex
			' _Test marks that a group caption is still owed, and it is true only with more than
			' one group: with _lastGroupIndex = 2 there are three groups, each captioned.
			_Test = _lastGroupIndex > 0

			For Row = 1 To Sections2(_Group).RowCount
				For _DF1 = 1 To Sections2(_Group).Studies(Row).LevelCount

					' The header is built inside the loop because its degrees-of-freedom line
					' reads DenDF from the first result actually reached.
					If _rowsWritten = 0 Then
						AutoReportModule.SetReportTitleOnly(StringTable.ReadString(925257), 0, Context)
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924895), 0, Sections2(_Group).Studies(Row).Results(_DF1).Estimate.DenDF, 0, Context, 3)
						WriteSummaryHeader()

						If _analysisCode <> 430 Then
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925346), 0, Sections2(_Group).FactorName, 0, Context, 3)
						End If
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924956), 0, StringTable.ReadString(925397), 0, Context, 3)

						' For codes 428 and 429 the first study's level count is printed and kept
						' in _Lines, which the footer for codes other than 427 reuses.
						If _analysisCode = 428 Or _analysisCode = 429 Then
							_Lines = Sections2(_Group).Studies(Row).LevelCount
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925456), 0, _Lines, 0, Context, 3)
						End If

						' With an adjustment, the three header rows carry seven cells and column
						' 7, the mark, is left-justified; without one, there are six cells and
						' column 6 is left-justified.
						If Sections2(_Group).AdjustMethod <> LogLinearModels.MultipleTestMethod.NoAdjustment Then
							AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(924420), 0, "", 0, "", 0, "", 0, Context)
							AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924443), 0, StringTable.ReadString(925528), 0, StringTable.ReadString(836165), 0, StringTable.ReadString(822485), 0, Context)
							AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(925549), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(925570), 0, StringTable.ReadString(917988) & Options.AlphaTestsStr & StringTable.ReadString(925587), 0, Context)
							AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, Context)
						Else
							AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(924420), 0, "", 0, "", 0, Context)
							AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924443), 0, "", 0, StringTable.ReadString(822485), 0, Context)
							AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(925549), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) & Options.AlphaTestsStr & StringTable.ReadString(923872), 0, Context)
							AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, Context)
						End If
						' This holds the same value as at the group start, so the first group's
						' caption is still written on the first row.
						_Test = _lastGroupIndex > 0
					End If

					' Captions go before the first level of each study, and the _rowsWritten test
					' also covers the first row overall.
					If _DF1 = 1 Or _rowsWritten = 0 Then
						If _Test Then
							' The group caption spans LevelCount + 3 lines, two more than the
							' study caption's LevelCount + 1, and is written once per group
							' because _Test is then cleared.
							AutoReportModule.WriteCell(FormatEquation(_Group, 0), 0, Context, Sections2(_Group).Studies(Row).LevelCount + 3, True, True, "", StringTable.ReadString(50523), 0)

							_Test = False
						End If
						If _analysisCode = 427 Then
							' For code 427 the study caption also shows the level count, with a
							' different string-table suffix for one level than for more.
							AutoReportModule.WriteCell(Sections2(_Group).Studies(Row).Name & StringTable.ReadString(925594) & CStr(Sections2(_Group).Studies(Row).LevelCount) & StringTable.ReadString(925603) & If(Sections2(_Group).Studies(Row).LevelCount > 1, StringTable.ReadString(925626), StringTable.ReadString(279562)), 0, Context, Sections2(_Group).Studies(Row).LevelCount + 1, True, True, "", StringTable.ReadString(50523), 0)
						Else
							AutoReportModule.WriteCell(Sections2(_Group).Studies(Row).Name, 0, Context, Sections2(_Group).Studies(Row).LevelCount + 1, True, True, "", StringTable.ReadString(50523), 0)
						End If
					End If
					_rowsWritten = _rowsWritten + 1
					_significanceMark = ""
					' The mark compares the adjusted probability with Options.AlphaTests
					' inclusively: with alpha 0.05, a value of 0.05 gets the first mark and 0.051
					' the second; a value of -1.7E+308 leaves the mark empty.
					If Sections2(_Group).Studies(Row).Results(_DF1).Adjusted.ProbLevel <> -1.7E+308 Then
						If Sections2(_Group).Studies(Row).Results(_DF1).Adjusted.ProbLevel <= Options.AlphaTests Then
							_significanceMark = StringTable.ReadString(202321)
						Else
							_significanceMark = StringTable.ReadString(202328)
						End If
					End If
					' Index 0 is never filled, so cells start at 1, and the eight slots fit the
					' seven-column case.
					_rowValues = New Object(7) {}
					_rowValues(1) = Sections2(_Group).Studies(Row).Results(_DF1).Estimate.Label
					_rowValues(2) = ListSamples.FormatNumberValue(Sections2(_Group).Studies(Row).Results(_DF1).Estimate.Mean, Options.Fmt(5))
					_rowValues(3) = ListSamples.FormatNumberValue(Sections2(_Group).Studies(Row).Results(_DF1).Estimate.SE, Options.Fmt(11))
					_rowValues(4) = ListSamples.FormatNumberValue(Sections2(_Group).Studies(Row).Results(_DF1).Estimate.T, Options.Fmt(12))
					_rowValues(5) = ListSamples.FormatNumberValue(Sections2(_Group).Studies(Row).Results(_DF1).Estimate.ProbLevel, Options.Fmt(8))
					' The column choice follows group 0's adjust method, matching the single
					' header written earlier.
					If Sections2(0).AdjustMethod <> LogLinearModels.MultipleTestMethod.NoAdjustment Then
						_rowValues(6) = ListSamples.FormatNumberValue(Sections2(_Group).Studies(Row).Results(_DF1).Adjusted.ProbLevel, Options.Fmt(8))
						_rowValues(7) = _significanceMark
						AutoReportModule.AddModelRow(7, Options.SkipChars, _rowValues, _lineCounter, Context)
					Else
						_rowValues(6) = _significanceMark
						AutoReportModule.AddModelRow(6, Options.SkipChars, _rowValues, _lineCounter, Context)
					End If
				Next
			Next

			' A spacer row separates groups, but none follows the last one.
			If _lastGroupIndex > 0 And _Group < _lastGroupIndex Then
				AutoReportModule.AppendRow(Context)
			End If
		Next

		' Footers are added only when an adjustment is set, again judged from group 0.
		If Sections2(0).AdjustMethod <> LogLinearModels.MultipleTestMethod.NoAdjustment Then
			If _analysisCode = 427 Then
				AutoReportModule.AddFooterText(StringTable.ReadString(925631) & Sections2(0).FactorName & StringTable.ReadString(529692), 0, Context, 0)
			Else
				AutoReportModule.AddFooterText(StringTable.ReadString(925813) & CStr(_Lines) & StringTable.ReadString(925947) & Sections2(0).FactorName & StringTable.ReadString(529692), 0, Context, 0)
			End If
			AutoReportModule.AddFooterText(StringTable.ReadString(926002), 0, Context, 0)
		End If

		ReportStage()
		' Lays out the finished table centred, with blocks kept together.
		AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

#End Region

End Class
End Namespace
