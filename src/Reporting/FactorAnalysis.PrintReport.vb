' Writes the factor-analysis report sections into the notes panel and the shared Report object.
' PrintReport calls each section routine only when its option field is nonzero, then plots group
' scatter charts and produces the final output. It stops early when ErrorText becomes non-empty
' after pagination, a scatter plot or the output step. The list sections share HeaderWritten so
' that their title and column headings are emitted once, just before the first row.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class FactorAnalysis

	Private Sub PrintReport()
		GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

		StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(7))
		' The order of these checks fixes the order of the sections in the report.
		If (HeaderRows <> 0) Then
			PrintNotesHeader()
		End If
		If (PrintedColumns <> 0) Then
			PrintSummaryTable()
		End If
		If (PrintedRows <> 0) Then
			PrintLoadings()
		End If
		If (LeftMargin <> 0) Then
			PrintScores()
		End If
		If (HeaderColumns <> 0) Then
			PrintFactorTable()
		End If
		If (RightMargin <> 0) Then
			PrintCombinedTable()
		End If
		' Pagination and each scatter plot can set ErrorText, and a non-empty value skips
		' everything after it, including ReportOutput.
		If (FooterColumns <> 0) Then
			PaginateColumns()
			If Len(ErrorText) > 0 Then Exit Sub
		End If
		If (FooterRows <> 0) Then
			PanelIndex = 34
			SelectedIndex = 35
			' OrderFlag numbers the plots in the order they are produced.
			OrderFlag = 0
			' Every ordered pair of groups is plotted, including a group against itself. With
			' GroupCount 3 there are 9 plots, and pair (Y, X) gets the number (Y-1)*3 + X.
			For YVariable = 1 To GroupCount
				For XVariable = 1 To GroupCount
					OrderFlag = OrderFlag + 1
					StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(3) + StringTable.ReadString(50523) & CStr(OrderFlag))
					PlotScatter()
					If Len(ErrorText) > 0 Then Exit Sub
				Next
			Next
			ChartHelpers.PollForCancel()
			' The sync step runs only when LabelIndex is positive.
			If LabelIndex > 0 Then
				Report.FirstSectionTitle = 1
				AutoReportModule.SyncState(LabelIndex, StringTable.ReadString(607397), 6, 8, 5, ParameterNames, Dimension, MessageTable, Rulers, Columns, Report)
			End If
		End If
		ReportOutput()
		If Len(ErrorText) > 0 Then Exit Sub
	End Sub

	Private Sub PrintNotesHeader()
		StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(2))

		HeaderWritten = 0

		' The header is written on the first pass only. If ItemCount is 0, no header or rows
		' appear, but the footer and layout are still applied.
		For RowIndex = 1 To ItemCount
			If (HeaderWritten = 0) Then
				ChartHelpers.PollForCancel()

				AutoReportModule.SetReportTitleOnly(MessageTable(27), 0, Report)
				AutoReportModule.ApplyRulerJustifications(Rulers(4), Report)

				AutoReportModule.Invoke("", 0, "", 0, "", 0, MessageTable(28), 0, MessageTable(29), 0, Report)
				AutoReportModule.Invoke(MessageTable(30), 0, MessageTable(31), 0, MessageTable(34), 0, MessageTable(32), 0, MessageTable(33), 0, Report)
				HeaderWritten = 1
			End If


			' Rows are grouped by position. With FactorCount 2 and TotalItems 3, rows 1–2 get
			' LabelPrefix, rows 3–5 get LabelSuffix, and row 6 onward get the fixed string.
			If (RowIndex <= FactorCount) Then
				StatusMessage = LabelPrefix
			ElseIf (RowIndex <= TotalItems + FactorCount) Then
				StatusMessage = LabelSuffix
			Else
				StatusMessage = StringTable.ReadString(688029)
			End If


			Line1Part = ProcDataHelpers.GetVarDisplayName(Factors(RowIndex), [Nothing], 0)

			' ObservationTotal is repeated unchanged on every row, while the mean and squares
			' columns are indexed by row.
			AutoReportModule.AppendValues(StatusMessage, 0, Line1Part, 0, ColumnMeans(RowIndex), ValuePrecision, ColumnSquares(RowIndex), ValuePrecision, ObservationTotal, ValuePrecision, Report, "", 0)
		Next

		WriteFooter(0)
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub

	Private Sub PrintSummaryTable()
		AutoReportModule.WriteSectionList(25, 25, Dimension, Columns)

		' ExtraRows is set before the printer is configured and grows with the matrix size.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + ComponentCount

		MatrixPrintHelpers.ResetPrintOptions(Printer)
		Printer.Page = Report.Ptt
		If (SupplementCount = 0) Then
			Printer.SectionTitle = MessageTable(25)
		Else
			Printer.SectionTitle = MessageTable(26)
		End If
		Printer.Dbl = ValuePrecision
		' Columns 1 to 6 all share one format string.
		For ColumnCursor = 1 To 6
			Printer.ColFormat(ColumnCursor) = StringTable.ReadString(917563)
		Next
		Printer.NumHeaders = 1
		Printer.BoldHeaders = -1
		Printer.UnderlineHeaders = -1
		Printer.MatFormat = 1
		' The matrix is square, ComponentCount by ComponentCount.
		Printer.NumRows = ComponentCount
		Printer.NumColumns = ComponentCount
		Printer.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		Printer.BoldRowLabels = -1
		Printer.MaxColumns = 5
		Printer.LabelRuler = Rulers(8)
		Printer.DataRuler = Rulers(8)
		Printer.CornerText1 = StringTable.ReadString(294197)
		Printer.ColumnHeading = StringTable.ReadString(294197)
		' Index 0 stays unused. The same labels serve for both the rows and the columns of the
		' matrix.
		ReDim RowLabels(ComponentCount)
		For ColumnCursor = 1 To ComponentCount
			RowLabels(ColumnCursor) = ProcDataHelpers.GetVarDisplayName(Factors(ColumnCursor), [Nothing], 0)
		Next
		' Here the footer is written before the matrix is filled, whereas the list sections write
		' it after their rows.
		WriteFooter(1)
		AutoReportModule.FillMatrixTable(0, Printer, RawData, RowLabels, RowLabels, RowLabels, Report, MatrixPrintHelpers.Defaults.Center)

	End Sub

	Private Sub PrintLoadings()
		StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(2))

		HeaderWritten = 0

		For RowCursor = 1 To GroupCount
			If HeaderWritten = 0 Then
				ChartHelpers.PollForCancel()

				AutoReportModule.SetReportTitleOnly(MessageTable(51), 0, Report)
				AutoReportModule.ApplyRulerJustifications(Rulers(3), Report)
				AutoReportModule.Invoke(MessageTable(40), 0, MessageTable(39), 0, "", 0, "", 0, MessageTable(52), 0, MessageTable(53), 0, MessageTable(54), 0, MessageTable(59), 0, Report)
				AutoReportModule.Invoke(MessageTable(41), 0, MessageTable(48), 0, MessageTable(58), 0, MessageTable(57), 0, MessageTable(56), 0, MessageTable(56), 0, MessageTable(55), 0, MessageTable(60), 0, Report)
				HeaderWritten = 1
			End If


			' FormatArgs is reallocated for every row, and slot 0 is unused.
			ReDim FormatArgs(8)
			' PairedRow is the zero-based row index, so Spacing and ResidualMax shrink by one per
			' row. With RowCursor 3, FactorCount 10 and TotalItems 20, they are 2, 8 and 18. These
			' fields and CurrentValue are set before ComputeCoefficients, and ItemValue,
			' Label1Value, Label2Value and ItemWeight are read after it.
			PairedRow = RowCursor - 1
			Spacing = FactorCount - PairedRow
			ResidualMax = TotalItems - PairedRow
			CurrentValue = CoefficientVector(RowCursor)
			ComputeCoefficients()
			FormatArgs(1) = RowCursor
			FormatArgs(2) = ListSamples.FormatNumberValue(StandardDeviations(RowCursor), StringTable.ReadString(917582))
			FormatArgs(3) = ListSamples.FormatNumberValue(Eigenvalues(RowCursor), StringTable.ReadString(917582))
			FormatArgs(4) = ListSamples.FormatNumberValue(ItemValue, StringTable.ReadString(933700))
			FormatArgs(5) = ListSamples.FormatNumberValue(Label1Value, StringTable.ReadString(946188))
			FormatArgs(6) = ListSamples.FormatNumberValue(Label2Value, StringTable.ReadString(946188))
			FormatArgs(7) = ListSamples.FormatNumberValue(ItemWeight, StringTable.ReadString(917582))
			FormatArgs(8) = ListSamples.FormatNumberValue(CoefficientVector(RowCursor), StringTable.ReadString(917582))
			AutoReportModule.AppendValues(FormatArgs(1), 0, FormatArgs(2), ValuePrecision, FormatArgs(3), ValuePrecision, FormatArgs(4), ValuePrecision, FormatArgs(5), ValuePrecision, FormatArgs(6), ValuePrecision, FormatArgs(7), ValuePrecision, FormatArgs(8), ValuePrecision, Report, "", 0)
		Next

		' The footer text goes after all rows and before the standard footer.
		AutoReportModule.AddFooterText(MessageTable(61), 0, Report, 0)
		WriteFooter(0)

		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub

End Class
End Namespace
