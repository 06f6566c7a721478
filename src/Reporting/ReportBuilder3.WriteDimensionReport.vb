' Writes a pairwise comparison report from the first entry of Materials. For each item, a one-time
' header block is written first, then the item's own line, then one line per other item with
' difference, statistic, p-value and limit cells. These cells come from one of three result sets,
' chosen by methodIndex (1, 4 or 5). A flag records whether any p-value fell at or below Alpha,
' and if so a footer quoting Alpha follows the loop. When Left is zero, a single fallback row
' replaces all of this, and the keep-together layout call always runs last.
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

#Region "Written Report Procedure"

	''' <summary>
	''' Only methodIndex values 1, 4 and 5 are handled. Any other value skips every Select Case, so
	''' no title or column headings are written, and cells 4 to 8 of each comparison line stay
	''' Nothing.
	''' </summary>
	Private Sub WriteDimensionReport(ByVal methodIndex As Integer)
		Dim ruler As Reporting2.RulerType
		' Integer flag rather than Boolean, set to 1 once the header block has been emitted, so
		' the header appears only above the first item.
		Dim headerWritten As Integer = 0
		' A Left of zero bypasses the whole table and falls through to the single fallback row.
		If Not (Left = 0) Then
			Dim anySignificant As Integer
			Dim row As Integer
			Dim confidenceText As String

			' All tables, labels and Alpha are read from Materials(1); no other entry is used
			' here.
			With Materials(1)
				anySignificant = 0
				' Items are indexed from 1. If TableCount is below 1, no header, item line or
				' footer is written, because anySignificant stays 0, but the layout call at the
				' end still runs.
				For row = 1 To .TableCount
					' The header is written inside the loop, not before it, so an empty table
					' produces no headings.
					If headerWritten = 0 Then

						Select Case methodIndex
							Case 1
								AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1406094), _sheetName, 0, HeKind)
							Case 4
								AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1406256), _sheetName, 0, HeKind)
							Case 5
								AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1406396), _sheetName, 0, HeKind)
						End Select
						' The subtitle is added only when LegendFontSize is nonzero.
						If Not (GlobalSettings.LegendFontSize = 0) Then
							AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
						End If
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406538), 0, StringTable.ReadString(1406563), 0, HeKind, 3)
						' LabelMode 0 pairs ColumnLabels(0) with ColumnLabels(1). Any other mode
						' pairs it with ColumnLabels(2).
						If Material.LabelMode = 0 Then
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406584), 0, .ColumnLabels(0) & StringTable.ReadString(566560) & .ColumnLabels(1), 0, HeKind, 3)
						Else
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406584), 0, .ColumnLabels(0) & StringTable.ReadString(566560) & .ColumnLabels(2), 0, HeKind, 3)
						End If
						Select Case methodIndex
							Case 1
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406613), 0, Material.Method1Text.ToString, 0, HeKind, 3)
							Case 4
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406613), 0, Material.Method4Text.ToString, 0, HeKind, 3)
							Case 5
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1406613), 0, Material.Method5Text.ToString, 0, HeKind, 3)
						End Select
						' Fills the ruler with eight tab stops: 0.5, then 2.1 through 6.9 in steps
						' of 0.8, one per text cell of a comparison line. The ruler must be filled
						' here before the next line applies it.
						AutoReportModule.SetEightTabs(ruler, 8, 0.5, 2.1, 2.9, 3.7, 4.5, 5.3, 6.1, 6.9, 0, 1, 1, 1, 1, 1, 1, 1)

						AutoReportModule.ApplyRulerJustifications(ruler, HeKind)

						Select Case methodIndex
							Case 1
								' Confidence level derived from Alpha. For example, Alpha 0.05
								' gives (1 - 0.05) * 100 = 95, which is formatted and then
								' suffixed. The four heading lines that follow differ between the
								' methods in only a few cells.
								confidenceText = ListSamples.FormatNumberValue((1 - .Alpha) * 100, StringTable.ReadString(119942)) & StringTable.ReadString(29421)
								AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(1406660), 0, StringTable.ReadString(1406677), 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1406694), 0, StringTable.ReadString(940043), 0, confidenceText, 0, confidenceText, 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1406709), 0, StringTable.ReadString(1406718), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(1406733), 0, StringTable.ReadString(1406733), 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(1406742), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1406709), 0, StringTable.ReadString(830499), 0, StringTable.ReadString(1406763), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeKind)
							Case 4
								confidenceText = ListSamples.FormatNumberValue((1 - .Alpha) * 100, StringTable.ReadString(119942)) & StringTable.ReadString(29421)
								AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(1406660), 0, StringTable.ReadString(1406677), 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1406694), 0, StringTable.ReadString(940043), 0, confidenceText, 0, confidenceText, 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1198656), 0, StringTable.ReadString(1406718), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(1406733), 0, StringTable.ReadString(1406733), 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(1406742), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1406709), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1406763), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeKind)
							Case 5
								confidenceText = ListSamples.FormatNumberValue((1 - .Alpha) * 100, StringTable.ReadString(119942)) & StringTable.ReadString(29421)
								AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(1406660), 0, StringTable.ReadString(1406677), 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(941689), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(940043), 0, confidenceText, 0, confidenceText, 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(1198656), 0, StringTable.ReadString(1406778), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(1406733), 0, StringTable.ReadString(1406733), 0, HeKind)
								AutoReportModule.Invoke(StringTable.ReadString(1406742), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(1406709), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1406763), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, HeKind)
						End Select

						headerWritten = 1
					End If
					' A fresh 11-slot array (indexes 0 to 10) is allocated for each line, so no
					' cell carries over from the previous line. Slot 0 is never filled.
					_rowValues = New Object(10) {}

					' The item's own line carries only its label, upper value and variance; the
					' comparison lines below repeat these for the other item.
					_rowValues(1) = .RowLabels(row)
					_rowValues(2) = ListSamples.FormatNumberValue(.UpperValues(row), StringTable.ReadString(5922))
					_rowValues(3) = ListSamples.FormatNumberValue(.VarianceValues(row), Material.ValueFormat)

					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, HeKind, StringTable.ReadString(530886), 0)


					' Every other item is compared with the current one, so each pair appears
					' twice, once under each item. The matrices are always indexed (row, col) in
					' that order.
					For col As Integer = 1 To .TableCount
						If Not (col = row) Then
							_rowValues = New Object(10) {}

							_rowValues(1) = StringTable.ReadString(493431) & .RowLabels(col)
							_rowValues(2) = ListSamples.FormatNumberValue(.UpperValues(col), StringTable.ReadString(5922))
							_rowValues(3) = ListSamples.FormatNumberValue(.VarianceValues(col), Material.ValueFormat)

							Select Case methodIndex
								Case 1
									_rowValues(4) = ListSamples.FormatNumberValue(.Differences(row, col), Material.ValueFormat)
									_rowValues(5) = ListSamples.FormatNumberValue(.TStatistics(row, col), Subtitle)
									_rowValues(6) = ListSamples.FormatNumberValue(.PValues(row, col), Summary)
									' A negative p-value is never marked. A p-value equal to Alpha
									' counts as significant. For example, with Alpha 0.05, p =
									' 0.05 gets the mark and sets anySignificant, while p = -1
									' does not.
									If .PValues(row, col) >= 0 Then
										If .PValues(row, col) <= .Alpha Then
											anySignificant = 1
											_rowValues(6) = _rowValues(6) & StringTable.ReadString(195739)
										End If
									End If
									_rowValues(7) = ListSamples.FormatNumberValue(.LowerLimits(row, col), Material.ValueFormat)
									_rowValues(8) = ListSamples.FormatNumberValue(.UpperLimits(row, col), Material.ValueFormat)

								Case 4
									' Methods 4 and 5 share DifferencesB and ValueFormat2. Method
									' 5 takes its statistic, p-value and limits from the C
									' matrices instead.
									_rowValues(4) = ListSamples.FormatNumberValue(.DifferencesB(row, col), Material.ValueFormat2)
									_rowValues(5) = ListSamples.FormatNumberValue(.StatisticsB(row, col), Subtitle)
									_rowValues(6) = ListSamples.FormatNumberValue(.PValuesB(row, col), Summary)
									If .PValuesB(row, col) >= 0 Then
										If .PValuesB(row, col) <= .Alpha Then
											anySignificant = 1
											_rowValues(6) = _rowValues(6) & StringTable.ReadString(195739)
										End If
									End If
									_rowValues(7) = ListSamples.FormatNumberValue(.LowerLimitsB(row, col), Material.ValueFormat2)
									_rowValues(8) = ListSamples.FormatNumberValue(.UpperLimitsB(row, col), Material.ValueFormat2)

								Case 5
									_rowValues(4) = ListSamples.FormatNumberValue(.DifferencesB(row, col), Material.ValueFormat2)
									_rowValues(5) = ListSamples.FormatNumberValue(.StatisticsC(row, col), Subtitle)
									_rowValues(6) = ListSamples.FormatNumberValue(.PValuesC(row, col), Summary)
									If .PValuesC(row, col) >= 0 Then
										If .PValuesC(row, col) <= .Alpha Then
											anySignificant = 1
											_rowValues(6) = _rowValues(6) & StringTable.ReadString(195739)
										End If
									End If
									_rowValues(7) = ListSamples.FormatNumberValue(.LowerLimitsC(row, col), Material.ValueFormat2)
									_rowValues(8) = ListSamples.FormatNumberValue(.UpperLimitsC(row, col), Material.ValueFormat2)
							End Select
							' Each numeric cell is passed with DecimalPlaces; only the label cell
							' gets 0.
							AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, _rowValues(6), DecimalPlaces, _rowValues(7), DecimalPlaces, _rowValues(8), DecimalPlaces, HeKind, "", 0)
						End If
					Next
					' AppendRow closes each item's block after its own line and all its comparison
					' lines.
					AutoReportModule.AppendRow(HeKind)
				Next

				' The footer is written only after the whole loop, and only if at least one
				' comparison was marked. Method 1 uses a different leading text from methods 4 and
				' 5. Alpha is concatenated through default string conversion, not through the
				' number formatter.
				Select Case methodIndex
					Case 1
						If anySignificant = 1 Then
							AutoReportModule.AddFooterText(StringTable.ReadString(1406793) & .Alpha & StringTable.ReadString(1406894), 0, HeKind, 0)
						End If

					Case 4
						If anySignificant = 1 Then
							AutoReportModule.AddFooterText(StringTable.ReadString(1406909) & .Alpha & StringTable.ReadString(1406894), 0, HeKind, 0)
						End If

					Case 5
						If anySignificant = 1 Then
							AutoReportModule.AddFooterText(StringTable.ReadString(1406909) & .Alpha & StringTable.ReadString(1406894), 0, HeKind, 0)
						End If
				End Select
			End With

		Else
			' Fallback when Left is zero: one row replaces the entire table, header and footer.
			AutoReportModule.WriteRow3(StringTable.ReadString(1406988), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
		End If

		' Runs on both branches, so the written block, or the fallback row, always receives the
		' same keep-together layout.
		AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub
#End Region


End Class
End Namespace
