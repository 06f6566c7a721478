' Builds two printable statistics tables for the summary report: a subset table whose columns
' depend on the analysis method, and a simple table with two fixed columns. Both methods count how
' many of four selection flags are set and stop if none are. They then size the matrix and fill
' one grid per selected flag, in flag order, using the matching Compute routine. Finally they
' label the tables, append three summary lines, and pass the matrix to FillPrintSettings. All
' inputs come from shared fields such as _summaryStats, _selectionFlags and the formatting
' settings.
Namespace Reporting
Partial Friend NotInheritable Class SummaryReport

#Region " Private Member Variables " 

#End Region

#Region " Methods "
	''' <summary>
	''' Header rows come from Starts, one per run up to MaxRun. The column count is Size.
	''' </summary>
	Private Sub BuildSubsetReport()
		Dim matrix As New MatrixPrintHelpers.MatrixSource : matrix.SetBoldFlags(True, True)

		' Only the Basic method adds LabelPrimary to the title. Refined and Complete share one
		' title string.
		Select Case _summaryStats.Method
		Case Analysis2.Method.Basic
			matrix.SectionTitle2 = StringTable.ReadString(1369077) & _summaryStats.LabelPrimary & _titleSuffix
		Case Analysis2.Method.Refined, Analysis2.Method.Complete
			matrix.SectionTitle2 = StringTable.ReadString(1369164) & _titleSuffix
		End Select

		matrix.HeaderStyle = _pageNumber
		matrix.Justify = _outputKind
		matrix.WidthMode = _outputMode
		matrix.CustomWidthSpec = _chartTitle
		matrix.HeaderFlag = _precisionDigits

		matrix.DoubleSpaced = True
		matrix.HeadingText = StringTable.ReadString(1369203)
		matrix.RowHeading = StringTable.ReadString(300050)
		' Each set flag among indexes 1 to 4 adds one table to the output.
		Dim selectedCount As Integer = 0
		For i As Integer = 1 To 4
			If _selectionFlags(i) Then selectedCount += 1
		Next i
		' With no flags set, nothing is printed and FillPrintSettings is never reached.
		If selectedCount = 0 Then Exit Sub

		matrix.Resize(selectedCount, _summaryStats.MaxRun, _summaryStats.Size)
		For jvar As Integer = 1 To _summaryStats.MaxRun
			matrix.HeaderRow(jvar) = _summaryStats.Starts(jvar)
		Next jvar

		' For Basic, only the first two column headers are filled. Refined and Complete use one
		' name per column up to Size.
		Select Case _summaryStats.Method
		Case Analysis2.Method.Basic
			matrix.ColumnHeaders(1) = StringTable.ReadString(1369224) & _summaryStats.LabelPrimary
			matrix.ColumnHeaders(2) = StringTable.ReadString(1369255) & _summaryStats.LabelPrimary
		Case Analysis2.Method.Refined
			For i As Integer = 1 To _summaryStats.Size
				matrix.ColumnHeaders(i) = _summaryStats.Names(i)
			Next i
		Case Analysis2.Method.Complete
			For i As Integer = 1 To _summaryStats.Size
				matrix.ColumnHeaders(i) = _summaryStats.Names(i)
			Next i
		End Select


		' kvar packs the selected statistics into consecutive grids. For example, if only flags 2
		' and 4 are set, grid 1 gets the second statistic and grid 2 gets the fourth.
		Dim kvar As Integer = 0
		For jvar As Integer = 1 To 4
			If _selectionFlags(jvar) Then
				kvar += 1
				With matrix.CellGrids(kvar)
					Select Case jvar
					Case 1
						' The subset report passes 0 as the first argument, while the simple
						' report passes 1. Each Compute routine fills the grid's cells, corner,
						' row and column values in place.
						Call ComputeMarginals(0, .Cells, .CornerValue, .RowValues, .ColumnValues)
					Case 2
						Call ComputeSecondStatistic(0, .Cells, .CornerValue, .RowValues, .ColumnValues, True)
					Case 3
						Call ComputeThirdStatistic(0, .Cells, .CornerValue, .RowValues, .ColumnValues, True)
					Case 4
						Call ComputeFourthStatistic(0, .Cells, .CornerValue, .RowValues, .ColumnValues, True)
					End Select
				End With
			End If
		Next jvar


		' Labels are indexed by flag number rather than grid number, so labels(jvar) always
		' matches the statistic chosen for that flag.
		Dim labels As String() = New String(4) {}
		labels(1) = StringTable.ReadString(1369286)
		labels(2) = StringTable.ReadString(1295764) & matrix.HeadingText
		labels(3) = StringTable.ReadString(1295764) & matrix.RowHeading
		labels(4) = StringTable.ReadString(974556)
		' With several tables, each one gets a row label and the output is double-spaced. With a
		' single table, its label goes into the corner text instead and single spacing is used.
		If selectedCount > 1 Then
			kvar = 0 : matrix.RowLabelSource = New String(matrix.TableCount) {}
			For jvar As Integer = 1 To 4
				If _selectionFlags(jvar) Then
					kvar += 1
					matrix.RowLabelSource(kvar) = labels(jvar)
				End If
			Next jvar
			matrix.DoubleSpaced = True
		Else
			' Only one flag is set in this branch, so the loop writes CornerTexts(1) exactly once.
			matrix.CornerTextCount = 1 : matrix.CornerTexts = New String(1) {}
			For jvar As Integer = 1 To 4
				If _selectionFlags(jvar) Then
					matrix.CornerTexts(1) = StringTable.ReadString(1369315) & labels(jvar)
				End If
			Next jvar
			matrix.DoubleSpaced = False
		End If

		' Three summary lines are added after any existing corner text. In the single-table case
		' the count goes from 1 to 4, so the lines land in slots 2, 3 and 4 after the label in
		' slot 1.
		matrix.CornerTextCount = matrix.CornerTextCount + 3
		ReDim Preserve matrix.CornerTexts(matrix.CornerTextCount)
		' The first two values are formatted with "0". Only the third value uses _numberFormat.
		matrix.CornerTexts(matrix.CornerTextCount - 2) = StringTable.ReadString(1369336) & ListSamples.FormatNumberValue(_summaryStats.Lambda, CStr(0))
		matrix.CornerTexts(matrix.CornerTextCount - 1) = StringTable.ReadString(1369397) & ListSamples.FormatNumberValue(_summaryStats.Kappa, CStr(0))
		matrix.CornerTexts(matrix.CornerTextCount) = StringTable.ReadString(1369458) & ListSamples.FormatNumberValue(_summaryStats.Eta, _numberFormat)


		' The finished matrix is handed off together with the shared _errorState.
		MatrixPrintHelpers.FillPrintSettings(matrix, _errorState)
	End Sub

	''' <summary>
	''' Follows the same sequence as BuildSubsetReport. The differences are the row source (Height
	''' and Offsets), the two fixed column headers, the first argument of 1 passed to the Compute
	''' routines, and Mean, Spread and Skew as the summary values.
	''' </summary>
	Private Sub BuildSimpleReport()
		Dim matrix As New MatrixPrintHelpers.MatrixSource : matrix.SetBoldFlags(True, True)

		matrix.SectionTitle2 = StringTable.ReadString(1369523) & _titleSuffix
		matrix.HeaderStyle = _pageNumber
		matrix.Justify = _outputKind
		matrix.WidthMode = _outputMode
		matrix.CustomWidthSpec = _chartTitle
		matrix.HeaderFlag = _precisionDigits
		matrix.DoubleSpaced = True
		matrix.HeadingText = StringTable.ReadString(1369203)
		matrix.RowHeading = StringTable.ReadString(300050)

		Dim selectedCount As Integer = 0
		For i As Integer = 1 To 4
			If _selectionFlags(i) Then selectedCount += 1
		Next i
		If selectedCount = 0 Then Exit Sub
		' Every grid has exactly two columns, matching the two headers set below.
		matrix.Resize(selectedCount, _summaryStats.Height, 2)
		For jvar As Integer = 1 To _summaryStats.Height
			matrix.HeaderRow(jvar) = _summaryStats.Offsets(jvar)
		Next jvar

		
		matrix.ColumnHeaders(1) = StringTable.ReadString(1369592)
		matrix.ColumnHeaders(2) = StringTable.ReadString(1369607)

		Dim kvar As Integer = 0
		For jvar As Integer = 1 To 4
			If _selectionFlags(jvar) Then
				kvar += 1
				With matrix.CellGrids(kvar)
					Select Case jvar
					Case 1
						Call ComputeMarginals(1, .Cells, .CornerValue, .RowValues, .ColumnValues)
					Case 2
						Call ComputeSecondStatistic(1, .Cells, .CornerValue, .RowValues, .ColumnValues, True)
					Case 3
						Call ComputeThirdStatistic(1, .Cells, .CornerValue, .RowValues, .ColumnValues, True)
					Case 4
						Call ComputeFourthStatistic(1, .Cells, .CornerValue, .RowValues, .ColumnValues, True)
					End Select
				End With
			End If
		Next jvar


		Dim labels As String() = New String(4) {}
		labels(1) = StringTable.ReadString(1369286)
		labels(2) = StringTable.ReadString(1295764) & matrix.HeadingText
		labels(3) = StringTable.ReadString(1295764) & matrix.RowHeading
		labels(4) = StringTable.ReadString(974556)
		If selectedCount > 1 Then
			kvar = 0 : matrix.RowLabelSource = New String(matrix.TableCount) {}
			For jvar As Integer = 1 To 4
				If _selectionFlags(jvar) Then
					kvar += 1
					matrix.RowLabelSource(kvar) = labels(jvar)
				End If
			Next jvar
			matrix.DoubleSpaced = True
		Else
			matrix.CornerTextCount = 1 : matrix.CornerTexts = New String(1) {}
			For jvar As Integer = 1 To 4
				If _selectionFlags(jvar) Then
					matrix.CornerTexts(1) = StringTable.ReadString(1369315) & labels(jvar)
				End If
			Next jvar
			matrix.DoubleSpaced = False
		End If

		matrix.CornerTextCount = matrix.CornerTextCount + 3
		ReDim Preserve matrix.CornerTexts(matrix.CornerTextCount)
		' The slot arithmetic is the same as in the subset report: the label first when there is
		' one table, then the three values.
		matrix.CornerTexts(matrix.CornerTextCount - 2) = StringTable.ReadString(1369336) & ListSamples.FormatNumberValue(_summaryStats.Mean, CStr(0))
		matrix.CornerTexts(matrix.CornerTextCount - 1) = StringTable.ReadString(1369397) & ListSamples.FormatNumberValue(_summaryStats.Spread, CStr(0))
		matrix.CornerTexts(matrix.CornerTextCount) = StringTable.ReadString(1369458) & ListSamples.FormatNumberValue(_summaryStats.Skew, _numberFormat)


		MatrixPrintHelpers.FillPrintSettings(matrix, _errorState)
	End Sub
#End Region

End Class
End Namespace
