' Builds and prints the cell tables of a report section. WriteFullTable stacks every element
' flagged in Elements(1 To 8) as sub-rows under each data row. WriteSummaryTable fills one grid
' for the single element chosen by the class-level BatchCount. Both copy the two header rows and
' the label column from Cells into Matrix, and call the element routines with the class-level
' cursors CurrentRow, Interval and ColumnCursor set for the current cell. They then configure
' MatPrint and MatPrintExtra and hand off to MatrixPrintHelpers.PrintMatrix.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder3

	Private Sub BuildSectionHeader()
		' Writes nothing when Lap is zero or negative. The sheet name is wrapped in the bracketing
		' strings only when LegendFontSize is nonzero; otherwise an empty string is passed.
		If Lap > 0 Then
			HeKind.PictureSizeFlag = 0
			HeKind.FirstSectionTitle = 1
			AutoReportModule.WriteHeaderSection(Lap, StringTable.ReadString(822308), If(GlobalSettings.LegendFontSize <> 0, StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), ""), _sheetName, 98, 99, 11, Captions, Decimals, Headers, _rulers, SectionLists, HeKind, 0, Nothing, 0)
		End If
	End Sub


	Private Sub WriteFullTable()
		Dim element As Integer
		Dim item As Integer

		' RowsPerCell is counted up from the value the reset leaves, adding one for each selected
		' element.
		MatrixPrintHelpers.ResetPrintOptions(MatPrint)
		MatPrint.ColumnHeading = Remarks
		For element = 1 To 8
			If Elements(element) Then
				MatPrint.RowsPerCell = MatPrint.RowsPerCell + 1
			End If
		Next element
		
		' With no element selected, nothing is built or printed.
		If MatPrint.RowsPerCell = 0 Then Exit Sub
		
		ColumnStep = 0
		
		' Index adds a blank spacer row per cell, matching the extra CurrentRow step after each
		' data row. Example: three elements, Index 1 and _rowCount 10 give RowsPerCell 4 and
		' Capacity (1 + 10) * 4 = 44.
		MatPrint.RowsPerCell = MatPrint.RowsPerCell + Index
		MatPrint.DoubleSpace = Index
		
		Capacity = (1 + _rowCount) * MatPrint.RowsPerCell
		
		ReDim Matrix(Capacity + 1, _columnCount + 1 - 1)
		
		ReDim RowSpans(_rowCount)
		
		' Interval -1 and 0 copy the two header rows, Cells rows 0 and 1, into Matrix rows 0 and
		' 1.
		For Interval = -1 To 0
			CurrentRow = Interval
			For ColumnCursor = 0 To _columnCount
				Matrix(CurrentRow + 1, ColumnCursor + 1 - 1) = Cells(Interval + 1, ColumnCursor + 1 - 1)
			Next ColumnCursor
		Next Interval
		
		CurrentRow = 0
		
		Call ChartHelpers.PollForCancel()
		
		' CurrentRow advances once per selected element, so each element gets its own matrix row.
		' The Columns flag writes the row label in column 0 only on the first sub-row of each data
		' row; later sub-rows leave it empty.
		For Interval = 1 To _rowCount
			Columns = 0
			
			For BatchCount = 1 To 8
				If Elements(BatchCount) Then
					
					CurrentRow = CurrentRow + 1
					
					For ColumnCursor = 0 To _columnCount
						If ColumnCursor = 0 Then
							If Columns = 0 Then
								Columns = 1
								Matrix(CurrentRow + 1, ColumnCursor + 1 - 1) = Cells(Interval + 1, ColumnCursor + 1 - 1)
							End If
						Else
							Select Case BatchCount
								Case 1
									Call ComputeCells1()
								Case 2
									Call ComputeCells2((True))
								Case 3
									Call ComputeCells3((True))
								Case 4
									Call ComputeCells4((True))
								Case 5
									Call ComputeCells5()
								Case 6
									Call FillCellElement6()
								Case 7
									Call FillCellElement7()
								Case Else
									Call FillCellElement8()
							End Select
						End If
					Next ColumnCursor
				End If
				
			Next BatchCount
			
			If Index Then CurrentRow = CurrentRow + 1
			
		Next Interval
		
		Call ChartHelpers.PollForCancel()
		
		' Runs once after all rows are filled, and only when element 6 is part of the table.
		If Elements(6) Then Call FinishElement6()
		
		' Labels are stored from index 1 in element order, leaving index 0 unused. The array is
		' then trimmed to the selected count.
		MatPrintExtra.RowLabels = New String(8) {}
		MatPrintExtra.NumRowLabels = 0
		
		For BatchCount = 1 To 8
			If Elements(BatchCount) Then
				MatPrintExtra.NumRowLabels = MatPrintExtra.NumRowLabels + 1
				Select Case BatchCount
					Case 1
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(623568)
					Case 2
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(974556)
					Case 3
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(1108907)
					Case 4
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(1108932)
					Case 5
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(1111626)
					Case 6
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(316863)
					Case 7
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(837615)
					Case 8
						MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = StringTable.ReadString(1406067)
				End Select
			End If
		Next BatchCount
		
		ReDim Preserve MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels)
		
		MatPrint.SectionTreeTitleAdd = _sheetName
		MatPrint.Page = HeKind.Ptt
		MatPrint.SectionTitle = StringTable.ReadString(893367)
		
		Call ChartHelpers.PollForCancel()
		
		MatPrint.Dbl = DecimalPlaces
		' Two header lines are used when Xpos is nonzero or when the first break parameter's
		' ValueLabels is above 1; otherwise one.
		If Xpos = 0 Then
			Select Case BreakParameters(1).ValueLabels
				Case 0, 1
					MatPrint.NumHeaders = 1
				Case Else
					MatPrint.NumHeaders = 2
			End Select
		Else
			MatPrint.NumHeaders = 2
		End If
		
		If HeKind.Ptt.Line2b <> "" Then
			If GlobalSettings.LegendFontSize <> 0 Then
				MatPrint.CornerText1 = StringTable.ReadString(37525) & HeKind.Ptt.Line2b & StringTable.ReadString(37224)
			End If
		End If
		
		MatPrint.BoldHeaders = -1
		MatPrint.UnderlineHeaders = -1
		MatPrint.MatFormat = 1
		MatPrint.NumRows = _rowCount - 1
		MatPrint.NumColumns = _columnCount - 1
		If Resistance > 0 Then MatPrint.Footer1 = StringTable.ReadString(893201) & Resistance & StringTable.ReadString(201514)
		MatPrint.UnderlineNextToLast = 1
		
		' One ruler item per printed column, plus one for the row-label column and one for the
		' total unless SkipTotal is set, combined with 13 by SpecialFunctions.Limit. Example:
		' _columnCount 5 gives 4 + 1 + 1 = 6.
		MatPrint.LabelRuler.NumItems = SpecialFunctions.Limit(13, MatPrint.NumColumns + If(MatPrintExtra.NumRowLabels > 0, 1, 0) + If(MatPrint.SkipTotal, 0, 1))
		
		ReDim MatPrint.LabelRuler.TB(MatPrint.LabelRuler.NumItems)
		ReDim MatPrint.LabelRuler.Style(MatPrint.LabelRuler.NumItems)
		
		' Style(0) belongs to the label column and is fixed at 1 whenever element labels are
		' shown.
		If MatPrintExtra.NumRowLabels = 0 Then
			MatPrint.LabelRuler.Style(0) = MatPrintExtra.ColumnJustifyType
		Else
			MatPrint.LabelRuler.Style(0) = 1
		End If
		
		For item = 1 To MatPrint.LabelRuler.NumItems
			MatPrint.LabelRuler.Style(item) = MatPrintExtra.ColumnJustifyType
		Next item
		
		MatrixPrintHelpers.PrintMatrix(MatPrint, MatPrintExtra, Matrix, HeKind)
		
	End Sub

	Private Sub WriteSummaryTable()
		Dim item As Integer
		
		' Uses one matrix row per data row. It depends on BatchCount already holding the element
		' to show, since nothing here sets it.
		ReDim Matrix(_rowCount + 1, _columnCount + 1 - 1)
		ReDim RowSpans(_rowCount)
		
		ColumnStep = 0
		
		For Interval = -1 To _rowCount
			
			CurrentRow = Interval
			
			For ColumnCursor = 0 To _columnCount
				
				' Header rows (Interval -1 and 0) and the label column (ColumnCursor 0) are copied
				' from Cells. Every other cell is produced by the routine for BatchCount.
				If Interval >= 1 And ColumnCursor >= 1 Then
					
					Select Case BatchCount
						Case 1
							Call ComputeCells1()
						Case 2
							Call ComputeCells2((True))
						Case 3
							Call ComputeCells3((True))
						Case 4
							Call ComputeCells4((True))
						Case 5
							Call ComputeCells5()
						Case 6
							Call FillCellElement6()
						Case 7
							Call FillCellElement7()
						Case Else
							Call FillCellElement8()
					End Select
					
				Else
					
					Matrix(CurrentRow + 1, ColumnCursor + 1 - 1) = Cells(Interval + 1, ColumnCursor + 1 - 1)
					
				End If
				
			Next ColumnCursor
			
		Next Interval
		
		' As in the full table, element 6 needs its finishing pass after all cells are filled.
		If BatchCount = 6 Then Call FinishElement6()
		
		' Sets ExtraRows to eight plus the number of data rows.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + _rowCount
		
		MatrixPrintHelpers.ResetPrintOptions(MatPrint)
		
		MatPrint.ColumnHeading = Remarks
		MatPrint.Page = HeKind.Ptt
		Select Case BatchCount
			Case 1
				MatPrint.SectionTitle = StringTable.ReadString(677583)
			Case 2
				MatPrint.SectionTitle = StringTable.ReadString(677700)
			Case 3
				MatPrint.SectionTitle = StringTable.ReadString(677608)
			Case 4
				MatPrint.SectionTitle = StringTable.ReadString(677651)
			Case 5
				MatPrint.SectionTitle = StringTable.ReadString(892984)
			Case 6
				MatPrint.SectionTitle = StringTable.ReadString(893071)
			Case 7
				MatPrint.SectionTitle = StringTable.ReadString(893132)
			Case Else
				MatPrint.SectionTitle = StringTable.ReadString(893310)
		End Select
		
		If HeKind.Ptt.Line2b <> "" Then
			If GlobalSettings.LegendFontSize <> 0 Then
				MatPrint.CornerText1 = StringTable.ReadString(37525) & HeKind.Ptt.Line2b & StringTable.ReadString(37224)
			End If
		End If
		
		MatPrint.SectionTreeTitleAdd = _sheetName
		MatPrint.RowsPerCell = 1
		MatPrint.Dbl = DecimalPlaces
		
		Call ChartHelpers.PollForCancel()
		
		If Xpos = 0 Then
			Select Case BreakParameters(1).ValueLabels
				Case 0, 1
					MatPrint.NumHeaders = 1
				Case Else
					MatPrint.NumHeaders = 2
			End Select
		Else
			MatPrint.NumHeaders = 2
		End If
		
		MatPrint.BoldHeaders = -1
		MatPrint.UnderlineHeaders = -1
		MatPrint.MatFormat = 1
		MatPrint.NumRows = _rowCount - 1
		MatPrint.NumColumns = _columnCount - 1
		If Resistance > 0 Then MatPrint.Footer1 = StringTable.ReadString(893201) & Resistance & StringTable.ReadString(201514)
		MatPrint.UnderlineNextToLast = 1
		
		' No row-label column exists here, so only the columns and the optional total count toward
		' the ruler.
		MatPrint.LabelRuler.NumItems = SpecialFunctions.Limit(13, MatPrint.NumColumns + If(MatPrint.SkipTotal, 0, 1))
		
		ReDim MatPrint.LabelRuler.TB(MatPrint.LabelRuler.NumItems)
		ReDim MatPrint.LabelRuler.Style(MatPrint.LabelRuler.NumItems)
		
		' Unlike the full table, Style(0) also takes ColumnJustifyType, because there are no
		' element labels.
		For item = 0 To MatPrint.LabelRuler.NumItems
			MatPrint.LabelRuler.Style(item) = MatPrintExtra.ColumnJustifyType
		Next item
		
		' Clears any row labels left by an earlier full-table print, since MatPrintExtra is not
		' reset here.
		MatPrintExtra.NumRowLabels = 0
		ReDim MatPrintExtra.RowLabels(0)
		
		MatrixPrintHelpers.PrintMatrix(MatPrint, MatPrintExtra, Matrix, HeKind)
		
	End Sub
End Class
End Namespace
