' Fills a shared Table print layout with three matrix reports of the regression model and hands
' each one to AutoReportModule.FillMatrixTable for printing. Each builder first appends a note to
' the panel's notes box and sets GlobalSettings.CurrentSheetFormat.ExtraRows. It then calls
' MatrixPrintHelpers.ResetPrintOptions before setting the title, headers, sizes, column formats
' and ruler. The first report prints _covarianceMatrix against observation numbers, the second
' prints the MC by MC correlation matrix, and the third prints eigenvalues with a percentage
' variance decomposition. That third table uses correlation or cross-product eigen data, chosen by
' LayoutMode. Label arrays and loop indices are class-level fields shared among the builders.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

	Private Sub BuildCorrelationReport()
		Dim Ruler As Reporting2.RulerType

		'Print the body of the report
		Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1267921))
		' Once the note is written, the rest of the report is skipped when there are more
		' observations than GlobalSettings.DefaultRowHeight.
		If _model.Nobs > GlobalSettings.DefaultRowHeight Then
			Exit Sub
		End If
		Call AutoReportModule.WriteSectionList(155, 115, SectionIndex, _sectionLists)

		' Sheet rows are reserved for one line per observation plus four more.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.Nobs
		Call MatrixPrintHelpers.ResetPrintOptions(Table)
		Table.Page = _reportState.Ptt
		Table.SectionTitle = StringTable.ReadString(1267952)

		Table.Dbl = DefaultInt
		For RowIndex = 1 To 6
			Table.ColFormat(RowIndex) = _model.Fmt(1)
		Next
		Table.NumHeaders = 2
		Table.BoldHeaders = True
		Table.UnderlineHeaders = True ' include underline
		Table.MatFormat = 1
		Table.NumRows = _model.Nobs
		' The column count drops by Mdl.NoInt from NAX1, while the labels below are built for all
		' NAX1 entries.
		Table.NumColumns = _model.NAX1 - _model.Mdl.NoInt

		Table.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		Call ChartHelpers.PollForCancel()

		Table.MaxColumns = 5
		' Label and data columns get the same ruler so headings line up over their values.
		Call AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.75, 3, 4.25, 5.5, 6.75, 7, 0, 1, 1, 1, 1, 1, 1)
		Table.LabelRuler = Ruler
		Table.DataRuler = Ruler

		Table.CornerText2 = StringTable.ReadString(525881)
		' Row labels are the absolute values of ArrayData.RowUsed formatted as text, and index 0
		' stays unused because every array here is filled from 1.
		ReDim _rowLabels(_model.Nobs)
		For RowIndex = 1 To _model.Nobs
			_rowLabels(RowIndex) = Format(Math.Abs(_model.ArrayData.RowUsed(RowIndex)))
		Next
		' Entries 1 to NAX take their titles and names through Indices, while entry NAX1 gets a
		' fixed title and its name stays empty.
		ReDim RowTitles(_model.NAX1)
		ReDim RowNames(_model.NAX1)
		For _loopIndex = 1 To _model.NAX
			RowIndex = _model.Indices(_loopIndex)
			RowTitles(_loopIndex) = _model.Mdl.XLab1(RowIndex)
			RowNames(_loopIndex) = _model.Mdl.XLab2(RowIndex)
		Next
		RowTitles(_model.NAX1) = StringTable.ReadString(341265)

		' Make the print array
		Call AutoReportModule.FillMatrixTable(0, Table, _covarianceMatrix, _rowLabels, RowNames, RowTitles, _reportState, MatrixPrintHelpers.Defaults.Center)
	End Sub

	Private Sub BuildSimpleCorrelationTable()
		Dim Ruler As Reporting2.RulerType

		'Print the body of the report
		Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(983737))

		' Rows are reserved for the MC by MC matrix plus four, and unlike the first report there
		' is no size check before building.
		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.MC
		Call MatrixPrintHelpers.ResetPrintOptions(Table)
		Table.Page = _reportState.Ptt
		Table.SectionTitle = StringTable.ReadString(607088)
		Table.SkipBlankLineAfterTitle = False
		Table.Dbl = DefaultInt
		Table.MaxColumns = 4
		' Formats are set only for the first MaxColumns columns, all from Fmt(2).
		For RowIndex = 1 To Table.MaxColumns
			Table.ColFormat(RowIndex) = _model.Fmt(2)
		Next
		Table.NumHeaders = 2
		Table.BoldHeaders = True
		Table.UnderlineHeaders = True
		Table.BoldRowLabels = True
		Table.MatFormat = 0
		Table.NumRows = _model.MC
		Table.NumColumns = _model.MC
		Table.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		Call AutoReportModule.SetTabs(Ruler, 7, 0.5, 3, 4.25, 5.5, 6.75, 7, 7.5, 0, 1, 1, 1, 1, 1, 1)
		Table.LabelRuler = Ruler
		Table.DataRuler = Ruler

		' Make the print array
		Call AutoReportModule.FillMatrixTable(0, Table, _model.Mat.Corr, _model.Mdl.XLab, _model.Mdl.XLab2, _model.Mdl.XLab1, _reportState, MatrixPrintHelpers.Defaults.Center)
	End Sub

	Private Sub BuildPageTable()
		Dim Ruler As Reporting2.RulerType

		'Print the body of the report
		Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(610757))

		GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.NAX1
		Call MatrixPrintHelpers.ResetPrintOptions(Table)
		' Mode 1 works on NAX entries of correlation eigen data, and any other mode uses NAX1
		' entries of cross-product eigen data.
		If LayoutMode = 1 Then
			RowCount = _model.NAX
			Table.SectionTitle = StringTable.ReadString(887709)
			Call AutoReportModule.WriteSectionList(158, 79, SectionIndex, _sectionLists)
		Else
			Table.SectionTitle = StringTable.ReadString(889392)
			RowCount = _model.NAX1
			Call AutoReportModule.WriteSectionList(159, 157, SectionIndex, _sectionLists)
		End If
		Table.Page = _reportState.Ptt
		Table.Dbl = DefaultInt
		' Column 1 of ResultMatrix holds the eigenvalues, so each variable's percentages go to its
		' index plus FixedColumn.
		Table.FixedColumn = 1
		Table.FixedColumnLabel2 = StringTable.ReadString(830955)
		Table.FixedColumnFormat = _model.Fmt(3)
		' Size the spreadsheet
		Table.NumRows = RowCount
		Table.NumColumns = RowCount
		Table.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		Table.MaxColumns = 3
		Table.ColFormat(1) = _model.Fmt(4)
		Table.ColFormat(2) = _model.Fmt(4)
		Table.ColFormat(3) = _model.Fmt(4)
		Table.ColFormat(4) = _model.Fmt(4)
		Table.ColFormat(5) = _model.Fmt(4)
		Table.NumHeaders = 2
		Table.BoldHeaders = True
		Table.UnderlineHeaders = True ' Underline the Headers
		Table.MatFormat = 1
		Call AutoReportModule.SetTabs(Ruler, 7, 0.5, 2, 3.25, 4.5, 5.75, 7, 7.5, 0, 1, 1, 1, 1, 1, 1)
		Table.LabelRuler = Ruler
		Table.DataRuler = Ruler

		Table.CornerText2 = StringTable.ReadString(834490)
		ReDim RowNames(RowCount)
		ReDim RowTitles(RowCount)
		ReDim _rowLabels(RowCount)
		' ReDim clears ResultMatrix, so cells skipped below for non-positive eigenvalues keep that
		' cleared value.
		ReDim ResultMatrix(RowCount, RowCount + 1)
		For _cutoffIndex = 1 To RowCount
			_barWidth = _model.Indices(_cutoffIndex)
			' Only the row at NAX1 gets the fixed label, and its title stays empty.
			If _cutoffIndex = _model.NAX1 Then
				_rowLabels(_cutoffIndex) = StringTable.ReadString(341265)
			Else
				_rowLabels(_cutoffIndex) = _model.Mdl.XLab1(_barWidth)
				RowTitles(_cutoffIndex) = _model.Mdl.XLab2(_barWidth)
			End If
			RowNames(_cutoffIndex) = Format(_cutoffIndex)
			If LayoutMode = 1 Then
				ResultMatrix(_cutoffIndex, 1) = _model.Mat.CorrEv(_cutoffIndex)
			Else
				ResultMatrix(_cutoffIndex, 1) = _model.Mat.CrossProductEigenvalues(_cutoffIndex)
			End If

			' For variable _cutoffIndex, the total sums v(c,j)^2/λj over every positive eigenvalue
			' λj, where v is the eigenvector matrix.
			_decompositionTotal = 0
			For _eigenIndex = 1 To RowCount
				If LayoutMode = 1 Then
					' A term is added only when its eigenvalue is positive. If none is, the sum
					' stays 0 and the whole column is written as zeros below.
					If _model.Mat.CorrEv(_eigenIndex) > 0 Then
						_decompositionTotal = _decompositionTotal + ((_model.Mat.CorrEvC(_cutoffIndex, _eigenIndex) ^ 2) / _model.Mat.CorrEv(_eigenIndex))
					End If
				Else
					If _model.Mat.CrossProductEigenvalues(_eigenIndex) > 0 Then
						_decompositionTotal = _decompositionTotal + ((_model.Mat.CrossProductEigenvectors(_cutoffIndex, _eigenIndex) ^ 2) / _model.Mat.CrossProductEigenvalues(_eigenIndex))
					End If
				End If
			Next _eigenIndex
			' Each row j gets its term as a percent of the total, so a variable's column sums to
			' 100. For example, λ1=2 and λ2=0.5 with v=0.6 and 0.8 give terms 0.18 and 1.28, a
			' total of 1.46, and percents of about 12.33 and 87.67.
			For _eigenIndex = 1 To RowCount
				If _decompositionTotal > 0 Then
					If LayoutMode = 1 Then
						If _model.Mat.CorrEv(_eigenIndex) > 0 Then
							ResultMatrix(_eigenIndex, _cutoffIndex + Table.FixedColumn) = (_model.Mat.CorrEvC(_cutoffIndex, _eigenIndex) ^ 2) / _model.Mat.CorrEv(_eigenIndex) / _decompositionTotal * 100
						End If
					Else
						If _model.Mat.CrossProductEigenvalues(_eigenIndex) > 0 Then
							ResultMatrix(_eigenIndex, _cutoffIndex + Table.FixedColumn) = (_model.Mat.CrossProductEigenvectors(_cutoffIndex, _eigenIndex) ^ 2) / _model.Mat.CrossProductEigenvalues(_eigenIndex) / _decompositionTotal * 100
						End If
					End If
				Else
					ResultMatrix(_eigenIndex, _cutoffIndex + Table.FixedColumn) = 0
				End If
			Next _eigenIndex
		Next _cutoffIndex

		' Make the print array
		Call AutoReportModule.FillMatrixTable(0, Table, ResultMatrix, RowNames, RowTitles, _rowLabels, _reportState, MatrixPrintHelpers.Defaults.Center)

		' The label arrays are emptied after printing, and the other builders ReDim them again
		' before use.
		Array.Clear(RowTitles, 0, RowTitles.Length)
		Array.Clear(RowNames, 0, RowNames.Length)
		Array.Clear(_rowLabels, 0, _rowLabels.Length)
	End Sub
End Class
End Namespace
