' Builds three report sections into the shared ReportBuffer through MatrixPrinter and
' AutoReportModule: a square matrix page from DesignMatrix, a data page that copies InputMatrix
' and RowWeights into a new StatTable, and a row-by-row table comparing the active series with
' series 0 and series SampleSize. Each matrix page calls ResetPrintOptions before setting its own
' options, so settings from the earlier page do not carry into the next. The methods take no
' parameters and work only on class fields, so RowLabels, Series, SampleSize and FirstIndex must
' already be filled when they run.
Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport

	Private Sub BuildIntroPage()
		AutoReportModule.WriteSectionList(156, 12, TableNumber, SectionList)
		' ExtraRows follows the matrix size; for example, FirstIndex 3 gives 7.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + FirstIndex
		MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)

		MatrixPrinter.Page = ReportBuffer.Ptt

		MatrixPrinter.SectionTitle = TextTable(12)
		MatrixPrinter.Dbl = PrintMode

		' All six columns allowed by MaxColumns get the same format string.
		For RowCursor = 1 To 6
			MatrixPrinter.ColFormat(RowCursor) = StringTable.ReadString(917563)
		Next RowCursor

		MatrixPrinter.NumHeaders = 1
		MatrixPrinter.BoldHeaders = True
		MatrixPrinter.UnderlineHeaders = True
		MatrixPrinter.BoldRowLabels = True
		MatrixPrinter.MatFormat = 1

		' The matrix is square, FirstIndex by FirstIndex, and RowLabels serves as every label set
		' passed to FillMatrixTable below.
		MatrixPrinter.NumRows = FirstIndex
		MatrixPrinter.NumColumns = FirstIndex
		MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		MatrixPrinter.MaxColumns = 6
		MatrixPrinter.LabelRuler = Rulers(2)
		MatrixPrinter.DataRuler = Rulers(2)

		AutoReportModule.FillMatrixTable(0, MatrixPrinter, DesignMatrix, RowLabels, RowLabels, RowLabels, ReportBuffer, MatrixPrintHelpers.Defaults.Center)
	End Sub


	Private Sub BuildDataPage()
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + FirstIndex
		MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
		RowTotal = SampleSize

		MatrixPrinter.SectionTitle = TextTable(79)
		AutoReportModule.WriteSectionList(158, 79, TableNumber, SectionList)
		MatrixPrinter.Page = ReportBuffer.Ptt
		MatrixPrinter.Dbl = PrintMode
		' FixedColumn 1 shifts the data one column right, which is why StatTable has RowTotal + 1
		' columns and the loop adds FixedColumn to the column index.
		MatrixPrinter.FixedColumn = 1
		MatrixPrinter.FixedColumnLabel1 = TextTable(77)
		MatrixPrinter.FixedColumnFormat = StringTable.ReadString(917582)
		MatrixPrinter.NumRows = RowTotal
		MatrixPrinter.NumColumns = RowTotal
		MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		MatrixPrinter.MaxColumns = 5
		MatrixPrinter.ColFormat(1) = FormatStrings(6)
		MatrixPrinter.ColFormat(2) = FormatStrings(6)
		MatrixPrinter.ColFormat(3) = FormatStrings(6)
		MatrixPrinter.ColFormat(4) = FormatStrings(6)
		MatrixPrinter.ColFormat(5) = FormatStrings(6)
		MatrixPrinter.NumHeaders = 1
		MatrixPrinter.BoldHeaders = True
		MatrixPrinter.UnderlineHeaders = True
		MatrixPrinter.MatFormat = 1

		MatrixPrinter.LabelRuler = Rulers(3)
		MatrixPrinter.DataRuler = Rulers(3)
		MatrixPrinter.CornerText1 = TextTable(74)

		' VB array bounds are upper bounds, so these arrays hold indexes 0 to RowTotal and the
		' loop uses 1 to RowTotal.
		RowStubs = New String(RowTotal) {}
		ColumnStubs = New String(RowTotal) {}

		StatTable = New Double(RowTotal, RowTotal + 1) {}

		For RowCount = 1 To RowTotal
			If (RowCount = SampleSize + 1) Then
				ColumnStubs(RowCount) = TextTable(32)
			Else
				ColumnStubs(RowCount) = RowLabels(RowCount)
			End If

			RowStubs(RowCount) = Format(RowCount, "")
			' Column 1 of each row holds that row's weight, whatever the weight is.
			StatTable(RowCount, 1) = RowWeights(RowCount)
			For ColumnCount = 1 To RowTotal
				If (RowWeights(ColumnCount) > 0) Then
					' The copy is transposed: InputMatrix(2, 3) lands in StatTable(3, 3). The
					' weight tested is the StatTable row's, so a row with zero or negative weight
					' keeps zeros in every data column.
					StatTable(ColumnCount, RowCount + MatrixPrinter.FixedColumn) = InputMatrix(RowCount, ColumnCount)
				End If
			Next ColumnCount
		Next RowCount

		AutoReportModule.FillMatrixTable(0, MatrixPrinter, StatTable, RowStubs, ColumnStubs, ColumnStubs, ReportBuffer, MatrixPrintHelpers.Defaults.Center)

		' Clears the label arrays after printing; the arrays stay allocated.
		Array.Clear(ColumnStubs, 0, ColumnStubs.Length)
		Array.Clear(RowStubs, 0, RowStubs.Length)
	End Sub

	Private Sub PrintPredictionTable()
		' PassCount only grows, so the header block runs once, on the first pass at RowCursor 0.
		PassCount = 0

		' The loop covers SampleSize + 1 rows, starting at 0.
		For RowCursor = 0 To SampleSize
			If (PassCount = 0) Then
				' Checks for cancellation once, before the headers are written.
				ChartHelpers.PollForCancel()
				AutoReportModule.SetReportTitleOnly((TextTable(13) & TitlePrefix), 0, ReportBuffer)
				AutoReportModule.ApplyRulerJustifications(Rulers(7), ReportBuffer)

				AutoReportModule.Invoke("", 0, TextTable(35), 0, TextTable(35), 0, TextTable(36), 0, TextTable(36), 0, TextTable(41), 0, StringTable.ReadString(1289805), 0, ReportBuffer)
				AutoReportModule.Invoke(TextTable(11), 0, TextTable(41), 0, StringTable.ReadString(1289805), 0, TextTable(41), 0, StringTable.ReadString(1289805), 0, TextTable(45), 0, TextTable(45), 0, ReportBuffer)
				AutoReportModule.Invoke(TextTable(7), 0, TextTable(44), 0, TextTable(44), 0, TextTable(44), 0, TextTable(44), 0, TextTable(46), 0, TextTable(46), 0, ReportBuffer)
			End If

			PassCount = PassCount + 1
			' A new array each pass keeps the previous row's values out of the current row.
			RowValues = New Object(6) {}
			RowValues(1) = Series(ActiveSeriesIndex).Quartiles(RowCursor)
			RowValues(2) = Series(SampleSize).Quartiles(RowCursor)
			' Row 0 gets only the two quartile values; its other four cells stay Nothing.
			If (RowCursor > 0) Then
				RowValues(3) = ListSamples.FormatNumberValue(Series(ActiveSeriesIndex).Observations(RowCursor), FormatStrings(1))
				RowValues(4) = ListSamples.FormatNumberValue(Series(0).Observations(RowCursor), FormatStrings(1))
				RowValues(5) = Series(ActiveSeriesIndex).Percentiles(RowCursor)
				RowValues(6) = Series(SampleSize).Percentiles(RowCursor)
			End If
			AutoReportModule.AppendValues(RowLabels(RowCursor), 0, RowValues(1), PrintMode, RowValues(2), PrintMode, RowValues(3), PrintMode, RowValues(4), PrintMode, RowValues(5), PrintMode, RowValues(6), PrintMode, ReportBuffer, "", 0)
		Next RowCursor

		AutoReportModule.WriteCell(StringTable.ReadString(1289814), 0, ReportBuffer, 4, True, True, "", StringTable.ReadString(50523), 0)
		' After the table, the lowest and then the highest values for the active series and series
		' 0 follow, using format strings 3 and 4.
		AutoReportModule.AppendValues(TextTable(30), 0, ListSamples.FormatNumberValue(Series(ActiveSeriesIndex).Lowest, FormatStrings(3)), PrintMode, ListSamples.FormatNumberValue(Series(0).Lowest, FormatStrings(3)), PrintMode, ReportBuffer, "", 0)
		AutoReportModule.AppendValues(StringTable.ReadString(868656), 0, ListSamples.FormatNumberValue(Series(ActiveSeriesIndex).Highest, FormatStrings(4)), PrintMode, ListSamples.FormatNumberValue(Series(0).Highest, FormatStrings(4)), PrintMode, ReportBuffer, "", 0)
		FormatOutput()
		AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub
End Class
End Namespace
