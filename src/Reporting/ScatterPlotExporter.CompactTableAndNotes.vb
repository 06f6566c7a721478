' Writes two report sections from analysis results already held in the class's shared fields.
' WriteCompactTable writes one table per dimension, listing the HalfRowCount primary rows and then
' the secondary rows, and tags each table with its page-block position. WriteNotes writes one line
' per dimension with its value, its percentage of GrandTotal, the running percentage and a text
' bar. Both expect those fields to be filled before they run. On each table, titles and ruler
' settings go to AutoReportModule before any row is appended.
Namespace Reporting
	Partial Friend NotInheritable Class ScatterPlotExporter

		''' <summary>
		''' Cell texts for one table row. Slot 0 is unused; slots 1 to 9 become the nine columns
		''' passed to AppendValues, and the array is rebuilt for each row.
		''' </summary>
		Private CellValues As Object()

		Private Sub WriteCompactTable()

			Call PrepareHeaders()

			' Caps the number of tables at the smaller of the two counts.
			If ColumnCountTotal < ComponentCount Then
				MaxPanelRows = ColumnCountTotal
			Else
				MaxPanelRows = ComponentCount
			End If

			LinesWritten = 0
			HeaderWritten = 0
			Dim tableCount As Integer = 0

			' Each pass writes one table, and its subtitle numbers it ColumnIndex - 1. With
			' ColumnCountTotal 5 and ComponentCount 4, columns 2 to 4 are written as tables 1 to
			' 3. If MaxPanelRows is below 2, nothing is written.
			For ColumnIndex = 2 To MaxPanelRows
				RowTotalAccumulator = 0.0
				ReDim TempColumnBuffer(HalfRowCount)
				For RowIndex = 1 To HalfRowCount
					If AnalysisMode = 1 Then
						TempColumnBuffer(RowIndex) = NormalizedTable(RowIndex, ColumnIndex)
					Else
						TempColumnBuffer(RowIndex) = ColumnProjections(RowIndex, ColumnIndex)
					End If
				Next

				For RowIndex = 1 To LabelRowCount
					' The cancel poll, headings and ruler are issued once per table, before its
					' first row.
					If RowIndex = 1 Then
						ChartHelpers.PollForCancel()
						' With several tables, each gets the shared title plus a numbered
						' subtitle. A single table gets one combined title instead.
						If MaxPanelRows > 2 Then
							AutoReportModule.SetReportTitleOnly(ResourceStrings(21) & ParenthesisSuffix, 0, ReportFormat)
							AutoReportModule.SetTableSubTitle(ResourceStrings(42) & StringTable.ReadString(50523) & CStr(ColumnIndex - 1), ReportFormat)
						Else
							AutoReportModule.SetTreeReportTitleAddText(ResourceStrings(21) & ParenthesisSuffix & StringTable.ReadString(1753) & ResourceStrings(42) & StringTable.ReadString(50523) & CStr(ColumnIndex - 1), ResourceStrings(21) & ParenthesisSuffix, 0, ReportFormat)
						End If
						AutoReportModule.ApplyRulerJustifications(RulerDefinitions(3), ReportFormat)
						AutoReportModule.InvokeWithArguments(ResourceStrings(23), 0, ResourceStrings(24), 0, ResourceStrings(25), 0, ResourceStrings(26), 0, ResourceStrings(22), 0, ResourceStrings(27), 0, ResourceStrings(28), 0, ResourceStrings(29), 0, ResourceStrings(30), 0, ReportFormat)
					End If

					If RowIndex <= HalfRowCount Then
						If AnalysisMode = 1 Then
							CurrentMeasure = NormalizedTable(RowIndex, ColumnIndex)
							RowStatistic = CorrespondenceMatrix(RowIndex, 0)
							ScoreValue = RowDistances(RowIndex)
							CurrentLabel = PrimaryRowLabels(RowIndex)
						Else
							CurrentMeasure = ColumnProjections(RowIndex, ColumnIndex)
							ScoreValue = ColumnMasses(RowIndex)
							RowStatistic = CorrespondenceMatrix(0, RowIndex)
							CurrentLabel = RowLabels(RowIndex)
						End If
						AdjustedRowIndex = RowIndex
					Else
						' Rows past HalfRowCount read the second set of arrays, reindexed from 1.
						' RowStatistic is forced to zero there, so columns 2 and 9 show zero for
						' them.
						AdjustedRowIndex = RowIndex - HalfRowCount
						If AnalysisMode = 1 Then
							CurrentLabel = SecondaryRowLabels(AdjustedRowIndex)
							CurrentMeasure = RowProjections(AdjustedRowIndex, ColumnIndex)
							RowStatistic = 0.0
							ScoreValue = ColumnSumSquares(AdjustedRowIndex)
						Else
							CurrentLabel = ColumnLabels(AdjustedRowIndex)
							CurrentMeasure = ColumnScores(AdjustedRowIndex, ColumnIndex)
							ScoreValue = ColumnDistances(AdjustedRowIndex)
							RowStatistic = 0.0
						End If
					End If

					' The mass, inertia and ValueBuffer cells below read whatever values this call
					' leaves in those fields.
					GeometryMath2.ComputeSectionRatios(RowStatistic, ScoreValue, CurrentMeasure, RowMasses(ColumnIndex), GrandTotal, RowMarginSum, MassRow, InertiaRow, ValueBuffer)

					' The label uses RowIndex, not AdjustedRowIndex, so numbering runs on across
					' both sets. With HalfRowCount 3, the fourth row is labelled 4 but shows
					' SecondaryRowLabels(1).
					RowLabelText = Trim(CStr(RowIndex))
					CellValues = New Object(9) {}
					CellValues(1) = RowLabelText & StringTable.ReadString(50523) & CurrentLabel
					CellValues(2) = ListSamples.FormatNumberValue(RowStatistic * RoundingScale, NumberFormat)
					CellValues(3) = ListSamples.FormatNumberValue(RowMarginSum * RoundingScale, NumberFormat)
					CellValues(4) = ListSamples.FormatNumberValue(ScoreValue * RoundingScale, NumberFormat)
					CellValues(5) = ListSamples.FormatNumberValue(CurrentMeasure * RoundingScale, NumberFormat)
					CellValues(6) = ListSamples.FormatNumberValue(MassRow * RoundingScale, NumberFormat)
					CellValues(7) = ListSamples.FormatNumberValue(InertiaRow * RoundingScale, NumberFormat)
					CellValues(8) = ListSamples.FormatNumberValue(ValueBuffer, StringTable.ReadString(946159))
					' Column 9 is RowStatistic times the squared measure. For example, 0.2 and 0.5
					' give 0.05.
					CellValues(9) = ListSamples.FormatNumberValue(RowStatistic * CurrentMeasure * CurrentMeasure, StringTable.ReadString(917582))

					AutoReportModule.AppendValues(CellValues(1), 0, CellValues(2), DisplayPrecision, CellValues(3), DisplayPrecision, CellValues(4), DisplayPrecision, CellValues(5), DisplayPrecision, CellValues(6), DisplayPrecision, CellValues(7), DisplayPrecision, CellValues(8), DisplayPrecision, CellValues(9), DisplayPrecision, ReportFormat, "", 0)
				Next

				' Any other LegendStyle value adds no footer.
				Select Case LegendStyle
					Case 1
						AutoReportModule.AddFooterText(ResourceStrings(15), 0, ReportFormat, 0)
					Case 2
						AutoReportModule.AddFooterText(ResourceStrings(16), 0, ReportFormat, 0)
				End Select

				tableCount = tableCount + 1
				' The first table is tagged First and the last dimension is tagged Last. With more
				' than two panels at least two tables exist, so those two cases never fall on the
				' same table. A lone table is tagged Default2.
				If MaxPanelRows > 2 Then
					If tableCount = 1 Then
						AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					ElseIf ColumnIndex = MaxPanelRows Then
						AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					Else
						AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
					End If
				Else
					AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
				End If
			Next

		End Sub

		Private Sub WriteNotes()

			StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, ResourceStrings(2))

			LinesWritten = 0
			' In this method ChiSquareStat holds the running total of the percentages.
			ChiSquareStat = 0.0
			For RowIndex = 2 To ComponentCount

				' The heading rows are written only before the first data line.
				If LinesWritten = 0 Then
					ChartHelpers.PollForCancel()
					AutoReportModule.SetReportTitleOnly(ResourceStrings(2), 0, ReportFormat)
					AutoReportModule.ApplyRulerJustifications(RulerDefinitions(9), ReportFormat)
					AutoReportModule.Invoke(ResourceStrings(22), 0, "", 0, ResourceStrings(5), 0, ResourceStrings(6), 0, ReportFormat)
					AutoReportModule.Invoke(ResourceStrings(54), 0, ResourceStrings(4), 0, ResourceStrings(7), 0, ResourceStrings(7), 0, ResourceStrings(9), 0, ReportFormat)
				End If

				LinesWritten = LinesWritten + 1
				' Gives this dimension's percentage of GrandTotal, for example 0.3 of 1.2 is 25.
				' GrandTotal must be nonzero for the value to be finite.
				AlphaLevel = Math.Abs(RowMasses(RowIndex)) / GrandTotal * 100
				ChiSquareStat += AlphaLevel
				' The bar has one "I" for every 1.5 percent, so 25 percent gives CInt(16.67) = 17.
				' CInt rounds halves to even, so 0.75 percent gives no bar.
				PanelWidth = CInt(AlphaLevel / 1.5)
				' Dimensions are numbered from 1.
				ExportPath = Trim(CStr(RowIndex - 1))
				If PanelWidth > 0 Then
					TitleText = StringTable.ReadString(244252) & New String("I"c, PanelWidth)
				Else
					TitleText = StringTable.ReadString(244252)
				End If

				AutoReportModule.AppendValues(ExportPath, 0, ListSamples.FormatNumberValue(RowMasses(RowIndex), StringTable.ReadString(917582)), DisplayPrecision, ListSamples.FormatNumberValue(AlphaLevel, StringTable.ReadString(933700)), DisplayPrecision, ListSamples.FormatNumberValue(ChiSquareStat, StringTable.ReadString(933700)), DisplayPrecision, TitleText, 0, ReportFormat, "", 0)
			Next

			' The closing row shows GrandTotal, after the running percentage has reached the total
			' of the listed dimensions.
			AutoReportModule.AppendValues(ResourceStrings(8), 0, ListSamples.FormatNumberValue(GrandTotal, StringTable.ReadString(917582)), DisplayPrecision, ReportFormat, "", 0)
			AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

		End Sub

	End Class
End Namespace
