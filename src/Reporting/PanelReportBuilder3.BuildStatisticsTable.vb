' Builds the exported statistics report, one pass per panel, and only when the export flag is set.
' It first fixes a shared column layout of titles, alignments and formats for the detail table:
' optional row-number, row-label and value columns come first, followed by three fixed columns.
' For each panel it builds subheading lines, optionally writes a per-level frequency block, fills
' a per-level summary table and a per-row detail table, and passes both tables to
' AutoReportModule.WriteTable3 against the shared _heading. rowNumber keeps counting across
' panels, while panelRow restarts at each panel.
Option Strict Off
Option Explicit On

Namespace Reporting
	Partial Friend NotInheritable Class PanelReportBuilder3
		Private Sub BuildStatisticsTable()

			' The whole report is built only when _exportFlag is exactly 1; any other value leaves
			' the report untouched.
			If _exportFlag = 1 Then

				Dim columnFormats() As AutoReportModule.AutoDecimalFormatSpec
				Dim columnAlignments(), summaryAlignments() As MatrixPrintHelpers.Defaults
				Dim columnTitles(,), summaryTitles(,) As Object
				Dim col As Integer = 0
				Dim termCount As Integer = CountColumns(0)
				Dim rowNumber, panelRow As Integer
				' Column arrays run to termCount + 2 and are filled from index 1, so the columns
				' added below must fit that bound; with all three options on, six columns are used
				' (indices 1 to 6).
				Dim lastColumn As Integer = termCount + 2
				Dim detailData(,) As Object
				Dim summaryData(,) As Object
				Dim levelIndex, rowIndex, lineCount, partCount As Integer
				Dim tableTitle As String
				Dim subheadings(), labelParts() As String

				' columnTitles holds three header rows, 1 to 3, with row 0 unused; most columns
				' fill only row 1.
				ReDim columnTitles(3, lastColumn)
				' These are placeholders; the summary arrays are re-dimensioned for each panel and
				' detailData is re-dimensioned later.
				ReDim summaryTitles(0, 0)
				ReDim columnAlignments(lastColumn)
				ReDim columnFormats(lastColumn)
				ReDim detailData(0, 0)
				ReDim summaryData(0, 0)
				ReDim summaryAlignments(lastColumn)
				rowNumber = 0
				panelRow = 0
				' Each optional column is enabled only by the value 1, and col advances only for
				' enabled columns, so later columns shift left when an option is off. The row loop
				' repeats these checks in the same order so that data lines up with these titles.
				If _panelSettings.ShowRowNumbers = 1 Then
					col = col + 1
					columnTitles(1, col) = StringTable.ReadString(999197)
					columnAlignments(col) = MatrixPrintHelpers.Defaults.Left
					columnFormats(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
				End If
				If _panelSettings.ShowRowLabels = 1 Then
					col = col + 1
					columnTitles(1, col) = StringTable.ReadString(1313318)
					columnAlignments(col) = MatrixPrintHelpers.Defaults.Left
					columnFormats(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
				End If
				If _panelSettings.ShowValues = 1 Then
					col = col + 1
					columnTitles(1, col) = StringTable.ReadString(1056910)
					columnAlignments(col) = MatrixPrintHelpers.Defaults.Center
					columnFormats(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
				End If
				col = col + 1
				columnTitles(1, col) = _sections.Label
				columnAlignments(col) = MatrixPrintHelpers.Defaults.Left
				columnFormats(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
				col = col + 1
				columnTitles(1, col) = StringTable.ReadString(1315115)
				columnTitles(2, col) = StringTable.ReadString(1315130)
				columnTitles(3, col) = StringTable.ReadString(1315153)
				columnAlignments(col) = MatrixPrintHelpers.Defaults.Center
				' The weight column's number format comes from _sampleSize cast to the format
				' enum.
				columnFormats(col) = CType(_sampleSize, AutoReportModule.AutoDecimalFormatSpec)
				' Joins the level names into a single title, with one separator string between
				' names and a closing string after the last; with levels A, B and C the result is
				' start & A & sep & B & sep & C & close. It becomes the third header row of the
				' last column.
				_reportTitle = StringTable.ReadString(37525)
				For levelIndex = 1 To _sections.LevelCount
					If levelIndex < _sections.LevelCount Then
						_reportTitle = _reportTitle & _sections.LevelNames(levelIndex) & StringTable.ReadString(193492)
					Else
						_reportTitle = _reportTitle & _sections.LevelNames(levelIndex) & StringTable.ReadString(37224)
					End If
				Next levelIndex
				col = col + 1
				columnTitles(1, col) = StringTable.ReadString(828412)
				columnTitles(2, col) = StringTable.ReadString(760656)
				columnTitles(3, col) = _reportTitle
				columnAlignments(col) = MatrixPrintHelpers.Defaults.Left
				columnFormats(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic

				' The field _currentIndex is the loop counter, so every Sections(_currentIndex)
				' lookup below refers to the panel being built.
				For _currentIndex = 1 To _panelSettings.PanelCount
					' Eleven slots are allocated and filled from 1; at most nine lines are used
					' (three label parts, the subtitle, seed, replications, a blank line, sample
					' count and level count).
					ReDim subheadings(10)
					lineCount = 0
					If _panelSettings.PanelCount = 1 Then
						lineCount = lineCount + 1
						subheadings(lineCount) = StringTable.ReadString(1312634) & _subtitle
					Else
						ReDim labelParts(0)
						' The panel label is split on any character of the separator string; only
						' the first three parts are used, and the first part gets a different
						' prefix from the second and third.
						partCount = SeriesModule.SplitByAnyChar(_panelSettings.PanelLabels(_currentIndex), StringTable.ReadString(261249), labelParts)
						If partCount >= 1 Then
							lineCount = lineCount + 1
							subheadings(lineCount) = StringTable.ReadString(1315176) & labelParts(1)
						End If
						If partCount >= 2 Then
							lineCount = lineCount + 1
							subheadings(lineCount) = StringTable.ReadString(279731) & labelParts(2)
						End If
						If partCount >= 3 Then
							lineCount = lineCount + 1
							subheadings(lineCount) = StringTable.ReadString(279731) & labelParts(3)
						End If
						lineCount = lineCount + 1
						subheadings(lineCount) = StringTable.ReadString(1312634) & _subtitle
					End If
					If _panelSettings.Mode = OutputModes.CalcMode.Single2 Then
						lineCount = lineCount + 1
						subheadings(lineCount) = StringTable.ReadString(1315215) & _panelSettings.Sections(_currentIndex).Seed
					End If
					' And binds tighter than Or, so the replications line is added whenever the
					' mode is Summary, or when _sortFlag is 1 and the mode is not Multiple.
					If _sortFlag = 1 And Not (_panelSettings.Mode = OutputModes.CalcMode.Multiple) Or _panelSettings.Mode = OutputModes.CalcMode.Summary Then
						lineCount = lineCount + 1
						subheadings(lineCount) = StringTable.ReadString(1315250) & _panelSettings.Sections(_currentIndex).Replications
					End If
					lineCount = lineCount + 1
					subheadings(lineCount) = ""
					lineCount = lineCount + 1
					subheadings(lineCount) = StringTable.ReadString(1315287) & _panelSettings.Sections(_currentIndex).SampleCount
					lineCount = lineCount + 1
					subheadings(lineCount) = StringTable.ReadString(1312915) & _sections.LevelCount
					' The array is trimmed so that its upper bound equals lineCount, which becomes
					' NumSubheadings1 later.
					ReDim Preserve subheadings(lineCount)

					' Only Single2 mode writes this extra per-row frequency block before the
					' summary table.
					If _panelSettings.Mode = OutputModes.CalcMode.Single2 Then
						AutoReportModule.SetTableSubTitle(StringTable.ReadString(1315312), _heading)
						AutoReportModule.AddColumnTitles("", StringTable.ReadString(132686), StringTable.ReadString(941118), StringTable.ReadString(1315361), "", _heading)
						AutoReportModule.AddColumnTitles(StringTable.ReadString(1315406), StringTable.ReadString(1315427) & If(_panelSettings.Sections(_currentIndex).HasNote, StringTable.ReadString(195739), ""), StringTable.ReadString(936587), StringTable.ReadString(830486), StringTable.ReadString(911476), _heading)
						' In Standard sampling the last value is a fixed string; otherwise it is
						' the row's probability times 100 with the suffix string.
						If _samplingMode = SamplingMode.Standard Then
							For levelIndex = 1 To _rowTotal
								' Writes count, frequency, their product and the product as a
								' share of the panel's SampleCount; for example, count 3,
								' frequency 2 and sample count 12 give 6 and 50.
								AutoReportModule.WriteValues(_counts(levelIndex), _panelSettings.Sections(_currentIndex).Frequencies(levelIndex), _counts(levelIndex) * _panelSettings.Sections(_currentIndex).Frequencies(levelIndex), _counts(levelIndex) * _panelSettings.Sections(_currentIndex).Frequencies(levelIndex) / _panelSettings.Sections(_currentIndex).SampleCount * 100 & StringTable.ReadString(29421), StringTable.ReadString(582292), _heading, "", 0)
							Next levelIndex
						Else
							For levelIndex = 1 To _rowTotal
								AutoReportModule.WriteValues(_counts(levelIndex), _panelSettings.Sections(_currentIndex).Frequencies(levelIndex), _counts(levelIndex) * _panelSettings.Sections(_currentIndex).Frequencies(levelIndex), _counts(levelIndex) * _panelSettings.Sections(_currentIndex).Frequencies(levelIndex) / _panelSettings.Sections(_currentIndex).SampleCount * 100 & StringTable.ReadString(29421), _probabilities(levelIndex) * 100 & StringTable.ReadString(29421), _heading, "", 0)
							Next levelIndex
						End If
						If _panelSettings.Sections(_currentIndex).HasNote Then
							AutoReportModule.AddFooterText(StringTable.ReadString(1315446), _heading, 0)
						End If
					End If

					' The summary table has two header rows and five columns, one data row per
					' level of _sections, and frequencies taken from the current panel.
					ReDim summaryTitles(2, 5)
					ReDim summaryData(_sections.LevelCount, 5)
					summaryTitles(1, 1) = _sections.Label
					summaryAlignments(1) = MatrixPrintHelpers.Defaults.Left
					summaryTitles(1, 2) = _sections.Label
					summaryAlignments(2) = MatrixPrintHelpers.Defaults.Left
					summaryTitles(2, 2) = StringTable.ReadString(866430)
					summaryTitles(1, 3) = StringTable.ReadString(760656)
					summaryAlignments(3) = MatrixPrintHelpers.Defaults.Center
					summaryTitles(1, 4) = StringTable.ReadString(1313191)
					summaryTitles(2, 4) = StringTable.ReadString(830486)
					summaryAlignments(4) = MatrixPrintHelpers.Defaults.Center
					summaryTitles(2, 5) = StringTable.ReadString(911476)
					summaryAlignments(5) = MatrixPrintHelpers.Defaults.Center
					For levelIndex = 1 To _sections.LevelCount
						summaryData(levelIndex, 1) = _sections.LevelValues(levelIndex)
						summaryData(levelIndex, 2) = _sections.LevelNames(levelIndex)
						summaryData(levelIndex, 3) = _panelSettings.Sections(_currentIndex).LevelFrequencies(levelIndex)
						' For example, 5 of 20 samples gives 100.0 * 5 / 20 = 25, followed by the
						' suffix string.
						summaryData(levelIndex, 4) = 100.0 * summaryData(levelIndex, 3) / _panelSettings.Sections(_currentIndex).SampleCount & StringTable.ReadString(29421)
						summaryData(levelIndex, 5) = 100 * _sections.Proportions(levelIndex) & StringTable.ReadString(29421)
					Next levelIndex

					panelRow = 0
					_sourceText = StringTable.ReadString(37525)
					' ReDim without Preserve resets every per-level running counter to zero at the
					' start of each panel.
					ReDim _indexMap(_panelSettings.Sections(_currentIndex).LevelCount)
					' panelRow was reset above, so detail rows fill from 1 up to the panel's
					' SampleCount.
					ReDim detailData(_panelSettings.Sections(_currentIndex).SampleCount, lastColumn)
					For rowIndex = 1 To _panelSettings.Sections(_currentIndex).SampleCount
						rowNumber = rowNumber + 1
						panelRow = panelRow + 1
						col = 0
						If _panelSettings.ShowRowNumbers = 1 Then
							col = col + 1
							detailData(panelRow, col) = rowNumber
						End If
						If _panelSettings.ShowRowLabels = 1 Then
							col = col + 1
							' RowLabels is indexed by the running rowNumber, not rowIndex, so
							' labels continue across panels; it must hold an entry for every
							' sample of all panels.
							detailData(panelRow, col) = _panelSettings.RowLabels(rowNumber)
						End If
						If _panelSettings.ShowValues = 1 Then
							col = col + 1
							detailData(panelRow, col) = _panelSettings.Sections(_currentIndex).Values(rowIndex)
						End If
						col = col + 1
						' The category is reached through CategoryIndex, so the stored category
						' order can differ from the row order.
						detailData(panelRow, col) = _panelSettings.Sections(_currentIndex).Categories(_panelSettings.Sections(_currentIndex).CategoryIndex(rowIndex))
						col = col + 1
						detailData(panelRow, col) = _panelSettings.Sections(_currentIndex).Weights(rowIndex) * 100 & StringTable.ReadString(29421)
						_sourceText = StringTable.ReadString(37525)
						' The matching level's counter is incremented and then all counters are
						' joined, so each row shows cumulative counts up to and including itself;
						' with levels X and Y and rows X, Y, X the rows read 1,0, then 1,1, then
						' 2,1 (with the separator and closing strings).
						For levelIndex = 1 To _panelSettings.Sections(_currentIndex).LevelCount
							If _panelSettings.Sections(_currentIndex).LevelValues(levelIndex) = _panelSettings.Sections(_currentIndex).Categories(_panelSettings.Sections(_currentIndex).CategoryIndex(rowIndex)) Then
								_indexMap(levelIndex) = _indexMap(levelIndex) + 1
							End If
							If levelIndex < _panelSettings.Sections(_currentIndex).LevelCount Then
								_sourceText = _sourceText & _indexMap(levelIndex) & StringTable.ReadString(193492)
							Else
								_sourceText = _sourceText & _indexMap(levelIndex) & StringTable.ReadString(37224)
							End If
						Next levelIndex
						col = col + 1
						detailData(panelRow, col) = _sourceText
					Next rowIndex

					' A single panel gets a fixed title; with several panels the title carries the
					' panel number and the total panel count.
					If _panelSettings.PanelCount = 1 Then
						tableTitle = StringTable.ReadString(1315716)
					Else
						tableTitle = StringTable.ReadString(1315769) & _currentIndex & StringTable.ReadString(278327) & _panelSettings.PanelCount
					End If

					' In Single2 mode the subheadings and layout are set on _heading before the
					' summary table is written; otherwise the subheadings are passed directly to
					' WriteTable3.
					If _panelSettings.Mode = OutputModes.CalcMode.Single2 Then
						AutoReportModule.SetReportTitle(tableTitle, 0, _heading)
						_heading.AutoReport.NumSubheadings1 = subheadings.GetUpperBound(0)
						_heading.AutoReport.Subheadings1 = subheadings
						AutoReportModule.ApplyReportLayout(_heading, MatrixPrintHelpers.Defaults.Center, CType(_sampleSize, AutoReportModule.AutoDecimalFormatSpec), "", "", AutoReportModule.BlockKind.Heading, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
						AutoReportModule.WriteTable3(tableTitle, summaryTitles, summaryData, summaryAlignments, Nothing, Nothing, 0, Nothing, 0, _heading, MatrixPrintHelpers.Defaults.Center, CType(_sampleSize, AutoReportModule.AutoDecimalFormatSpec), "", "", AutoReportModule.BlockKind.SummaryTable, ZENDEZO.Enums._Precision.Single, 1.0F, 0.25F, 0.5F, StringTable.ReadString(808456))
					Else
						AutoReportModule.WriteTable3(tableTitle, summaryTitles, summaryData, summaryAlignments, Nothing, subheadings, 0, Nothing, 0, _heading, MatrixPrintHelpers.Defaults.Center, CType(_sampleSize, AutoReportModule.AutoDecimalFormatSpec), "", "", AutoReportModule.BlockKind.Summary, ZENDEZO.Enums._Precision.Single, 1.0F, 0.25F, 0.5F, StringTable.ReadString(808456))
					End If
					' The detail table is written for every panel in every mode, after its summary
					' table, using the shared column layout built before the loop.
					AutoReportModule.WriteTable3(tableTitle, columnTitles, detailData, columnAlignments, columnFormats, Nothing, 0, Nothing, 0, _heading, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.DetailTable, ZENDEZO.Enums._Precision.Single, 1.0F, 0.25F, 0.5F, StringTable.ReadString(1315870))
				Next

			End If

		End Sub

	End Class
End Namespace
