' Builds one statistical result page in the order its rows are passed to AutoReportModule. The
' page has a title chosen by kind, an optional subtitle, and then one of two bodies. When
' BeamCount is nonzero, the body is a two-line header, three result rows and footers; otherwise it
' is a single placeholder row. The shared _rowValues buffer keeps the statistic, deviation and
' score across all three rows, and only the label, probability and conclusion columns are
' replaced. A keep-together layout is applied last, whichever body was written.
Option Strict Off
Option Explicit On

Namespace Reporting
	Partial Friend NotInheritable Class ReportBuilder3

		Private Sub BuildRulerPage(ByVal kind As Integer)
			' BeamCount is read once here; zero sends the page to the placeholder row instead of
			' the table.
			Dim hasEntries As Boolean = BeamCount <> 0

			' Only kinds 1, 2 and 3 get a title and header lines. Any other value skips both, yet
			' still reads Entries(kind) when there are entries.
			If kind = 1 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1408798), _sheetName, 0, HeKind)
			ElseIf kind = 2 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1408853), _sheetName, 0, HeKind)
			ElseIf kind = 3 Then
				AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1408962), _sheetName, 0, HeKind)
			End If

			' A nonzero LegendFontSize adds a subtitle that wraps _sheetName between two table
			' strings.
			If GlobalSettings.LegendFontSize <> 0 Then
				AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
			End If

			If hasEntries Then
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1409035), 0, HeKind, 3)
				AutoReportModule.ApplyRulerJustifications(_rulers(7), HeKind)

				' Each kind writes a two-line, six-column header, and the last column of the
				' second line embeds _threshold.
				If kind = 1 Then
					AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(939687), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, HeKind)
					AutoReportModule.Invoke(StringTable.ReadString(1409106), 0, StringTable.ReadString(920360), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _threshold & StringTable.ReadString(244240), 0, HeKind)
				ElseIf kind = 2 Then
					AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(941689), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, HeKind)
					AutoReportModule.Invoke(StringTable.ReadString(1409106), 0, StringTable.ReadString(1409129), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _threshold & StringTable.ReadString(244240), 0, HeKind)
				ElseIf kind = 3 Then
					AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(920360), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, HeKind)
					AutoReportModule.Invoke(StringTable.ReadString(1409106), 0, StringTable.ReadString(1409150), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _threshold & StringTable.ReadString(244240), 0, HeKind)
				End If

				With Entries(kind)
					' ReDim clears the buffer, so column 6 starts as Nothing for the first row;
					' index 0 is never filled.
					ReDim _rowValues(6)
					_rowValues(1) = StringTable.ReadString(1409169)
					_rowValues(2) = .Statistic
					_rowValues(3) = ListSamples.FormatNumberValue(.StandardDeviation, Footnote)
					_rowValues(4) = ListSamples.FormatNumberValue(.ZScore, Subtitle)
					_rowValues(5) = ListSamples.FormatNumberValue(.UpperTailProbability, Summary)
					' A probability equal to -1.7E+308 leaves the conclusion column empty.
					' Otherwise a probability below _threshold picks string 202321, else 202328.
					' With _threshold 0.05, a probability of 0.03 gives the first string, and 0.05
					' itself gives the second.
					If .UpperTailProbability <> -1.7E+308 Then
						Name = If(.UpperTailProbability < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
						_rowValues(6) = Name
					End If
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)

					_rowValues(1) = StringTable.ReadString(1409210)
					_rowValues(5) = ListSamples.FormatNumberValue(.LowerTailProbability, Summary)
					' Clearing column 6 stops the previous row's conclusion from carrying over
					' when this probability equals -1.7E+308. Columns 2 to 4 keep their values
					' from the first row.
					_rowValues(6) = Nothing
					If .LowerTailProbability <> -1.7E+308 Then
						Name = If(.LowerTailProbability < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
						_rowValues(6) = Name
					End If
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)

					_rowValues(1) = StringTable.ReadString(1409251)
					_rowValues(5) = ListSamples.FormatNumberValue(.TwoSidedPValue, Summary)
					_rowValues(6) = Nothing
					If .TwoSidedPValue <> -1.7E+308 Then
						Name = If(.TwoSidedPValue < _threshold, StringTable.ReadString(202321), StringTable.ReadString(202328))
						_rowValues(6) = Name
					End If
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, HeKind, "", 0)

					' The footer joins the plain left label with the right label passed through
					' ListSamples.Quote.
					AutoReportModule.AddFooterText(StringTable.ReadString(1409278) & .LeftLabel & StringTable.ReadString(566560) & ListSamples.Quote(.RightLabel, False) & StringTable.ReadString(201514), 0, HeKind, 0)
					If kind = 2 Then
						' Only kind 2 adds a footer with half of TieCorrection; for example, a
						' TieCorrection of 3 is printed as 1.5.
						AutoReportModule.AddFooterText(StringTable.ReadString(1409319) & .TieCorrection / 2, 0, HeKind, 0)
					End If
				End With
			Else
				AutoReportModule.WriteRow3(StringTable.ReadString(1406988), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
			End If

			' Runs after both the table and the placeholder branch, so the layout settings cover
			' every page this method writes.
			AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub

	End Class
End Namespace
