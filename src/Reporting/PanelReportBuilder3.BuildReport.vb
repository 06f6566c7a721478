' When exactly one value is being reported, builds a block of title lines and a table of section
' levels, and hands them to AutoReportModule.WriteTable3. When there is more than one panel, the
' same arrays are then re-created and filled as a second table with one row per panel. The title
' lines and the cell, heading and alignment arrays are all 1-based, so index 0 is never filled.
' The class field _currentIndex is used as a loop counter, so after this method runs it is left
' one past the last panel index it reached.
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Friend NotInheritable Class PanelReportBuilder3

        Private Sub BuildReport()

            ' Nothing is built or written unless _valueCount is exactly 1.
            If _valueCount = 1 Then
                Dim decimalSpecs As AutoReportModule.AutoDecimalFormatSpec()
                Dim alignments As MatrixPrintHelpers.Defaults()
                Dim headings As Object(,) = New Object(0, 0) {}
                Dim widths As Integer()
                Dim lineCount As Integer
                Dim cells As Object(,) = New Object(0, 0) {}
                ' These start with one slot each and are resized further down once the real column
                ' and row counts are known.
                ReDim alignments(0)
                ReDim decimalSpecs(0)

                ' This has room for 21 entries. At most 11 title lines are added (two fixed, three
                ' in Single2 mode, two for spacing and size, one for the section count and up to
                ' three for dimensions), so index 20 is never reached.
                Dim titles(20) As String

                Dim valueText As String
                Dim countText As String
                Dim row As Integer
                Dim level As Integer
                Dim col As Integer
                Dim position As Integer
                Dim columnCount As Integer

                'Add the title
                lineCount = 0
                ' lineCount is incremented before each write, so the first title lands at index 1.
                lineCount = lineCount + 1
                titles(lineCount) = StringTable.ReadString(1312634) & _methodName

                lineCount = lineCount + 1
                ' One of two labels is chosen by _showUnits, and the result is followed by the
                ' report scale.
                titles(lineCount) = If(_showUnits = False, StringTable.ReadString(526051), StringTable.ReadString(526078)) & StringTable.ReadString(1312683) & _reportScale

                ' Only Single2 mode adds the three lines listing per-row values, per-row counts
                ' and the overall total.
                If _panelSettings.Mode = OutputModes.CalcMode.Single2 Then

                    countText = ""
                    valueText = ""
                    ' Every row's count and value is followed by the separator, so the separator
                    ' also trails the last entry. If _rowTotal is 0, both lists stay empty.
                    For row = 1 To _rowTotal
                        countText = countText & _counts(row) & StringTable.ReadString(50523)
                        valueText = valueText & _values(row) & StringTable.ReadString(50523)
                    Next
                    lineCount = lineCount + 1
                    titles(lineCount) = StringTable.ReadString(1312708) & valueText
                    lineCount = lineCount + 1
                    titles(lineCount) = StringTable.ReadString(1312759) & countText
                    lineCount = lineCount + 1
                    titles(lineCount) = StringTable.ReadString(1312788) & _panelSettings.Total
                End If
                lineCount = lineCount + 1
                ' This empty title line separates the header lines from the size and section
                ' details.
                titles(lineCount) = ""
                lineCount = lineCount + 1
                ' The section total is appended only when it differs from the panel size. For
                ' example, Size 100 with TotalSize 120 shows 100 followed by the added text
                ' containing 120.
                titles(lineCount) = StringTable.ReadString(1312835) & _panelSettings.Size & If(_panelSettings.Size = _sections.TotalSize, "", StringTable.ReadString(1312888) & _sections.TotalSize & StringTable.ReadString(37224))

                lineCount = lineCount + 1
                titles(lineCount) = StringTable.ReadString(1312915) & _sections.Count

                ' A dimension line is added only when that dimension has more than one category.
                ' The same test later decides whether it gets a column in the panel table.
                If _rowDimension.Count > 1 Then
                    lineCount = lineCount + 1
                    titles(lineCount) = StringTable.ReadString(1312970) & _rowDimension.Count
                End If
                If _columnDimension.Count > 1 Then
                    lineCount = lineCount + 1
                    titles(lineCount) = StringTable.ReadString(1313025) & _columnDimension.Count
                End If
                If _pageDimension.Count > 1 Then
                    lineCount = lineCount + 1
                    titles(lineCount) = StringTable.ReadString(1313108) & _pageDimension.Count
                End If

                ' Trimming to lineCount means WriteTable3 receives only the lines that were
                ' filled.
                ReDim Preserve titles(lineCount)

                ' The first table has two heading rows, five columns and one row per section
                ' level.
                ReDim headings(2, 5)
                ReDim cells(_sections.Count, 5)
                ReDim alignments(5)
                headings(1, 1) = _sections.Label
                alignments(1) = MatrixPrintHelpers.Defaults.Left

                headings(1, 2) = _sections.Label
                headings(2, 2) = StringTable.ReadString(866430)
                alignments(2) = MatrixPrintHelpers.Defaults.Left

                ReDim widths(_sections.Count)
                headings(1, 3) = StringTable.ReadString(760656)
                alignments(3) = MatrixPrintHelpers.Defaults.Center

                headings(1, 4) = StringTable.ReadString(1313191)
                headings(2, 4) = StringTable.ReadString(830486)
                alignments(4) = MatrixPrintHelpers.Defaults.Center

                headings(1, 5) = ""
                headings(2, 5) = StringTable.ReadString(911476)
                alignments(5) = MatrixPrintHelpers.Defaults.Center

                ' For each level, the row holds the level and its label, the count summed over all
                ' panels, that count as a percentage of the panel size, and the level's proportion
                ' as a percentage.
                For level = 1 To _sections.Count
                    cells(level, 1) = _sections.Levels(level)
                    cells(level, 2) = _sections.LevelLabels(level)
                    For _currentIndex = 1 To _panelSettings.PanelCount
                        ' The cell starts empty and accumulates each panel's count for this level.
                        ' For example, panel counts of 3 and 5 give 8.
                        cells(level, 3) += _panelSettings.Panels(_currentIndex).LevelCounts(level)
                    Next
                    ' With Size 200 and a summed count of 8, this gives 100.0*8/200 = 4, followed
                    ' by the suffix string. The cell therefore holds text, not a number.
                    cells(level, 4) = (100.0 * cells(level, 3) / _panelSettings.Size) & StringTable.ReadString(29421)
                    ' % of ToT 
                    cells(level, 5) = (100 * _sections.Proportions(level)) & StringTable.ReadString(29421)
                Next
                ' With several panels, the level table is written first, with the titles, and a
                ' per-panel table follows. With one panel, only the level table is written, in the
                ' Else branch.
                If _panelSettings.PanelCount > 1 Then
                    AutoReportModule.WriteTable3(StringTable.ReadString(1313236), headings, cells,
                        alignments, Nothing, titles, 0, Nothing,
                        0, _heading, 1, _sampleSize, "", "", 7, 0, 1, 0.25, 0.5, StringTable.ReadString(1309663))

                    ' The base of 2 covers the always-present size column and one of the two
                    ' percentage columns. The PanelCount > 1 check below adds the other one, and
                    ' it is always true inside this branch.
                    columnCount = 2

                    'Count the columns in the report
                    If _rowDimension.Count > 1 Then
                        columnCount = columnCount + 1
                    End If
                    If _columnDimension.Count > 1 Then
                        columnCount = columnCount + 1
                    End If
                    If _pageDimension.Count > 1 Then
                        columnCount = columnCount + 1
                    End If
                    If _panelSettings.ShowSizes = 1 Then
                        columnCount = columnCount + 1
                    End If
                    If _panelSettings.ShowStartRows = 1 Then
                        columnCount = columnCount + 1
                    End If
                    If _panelSettings.PanelCount > 1 Then
                        columnCount = columnCount + 1
                    End If
                    If _panelSettings.Mode = OutputModes.CalcMode.Single2 Then
                        columnCount = columnCount + 1
                    End If

                    ' Re-creating the arrays discards the level table, which has already been
                    ' written, and sizes them for one row per panel.
                    ReDim headings(2, columnCount)
                    ReDim cells(_panelSettings.PanelCount, columnCount)
                    ReDim alignments(columnCount)
                    ReDim decimalSpecs(columnCount)

                    ' position is the 1-based index into StartRows of the current panel's first
                    ' entry, advanced by each panel's size.
                    position = 1
                    col = 0

                    ' Headings, alignments and format specs are rewritten identically on every
                    ' pass. Only the cells differ from row to row.
                    For _currentIndex = 1 To _panelSettings.PanelCount

                        ' col is reset for each panel so its columns are filled in the same order
                        ' that columnCount counted them.
                        col = 0
                        If _rowDimension.Count > 1 Then
                            col = col + 1
                            headings(1, col) = _rowDimension.Label
                            alignments(col) = MatrixPrintHelpers.Defaults.Left
                            decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
                            cells(_currentIndex, col) = _panelSettings.RowValues(_currentIndex)
                        End If
                        If _columnDimension.Count > 1 Then
                            col = col + 1
                            headings(1, col) = _columnDimension.Label
                            alignments(col) = MatrixPrintHelpers.Defaults.Left
                            decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
                            cells(_currentIndex, col) = _panelSettings.ColumnValues(_currentIndex)
                        End If
                        If _pageDimension.Count > 1 Then
                            col = col + 1
                            headings(1, col) = _pageDimension.Label
                            alignments(col) = MatrixPrintHelpers.Defaults.Left
                            decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
                            cells(_currentIndex, col) = _panelSettings.PageValues(_currentIndex)
                        End If
                        If _panelSettings.ShowSizes = 1 Then
                            col = col + 1
                            headings(1, col) = StringTable.ReadString(1313289)
                            headings(2, col) = StringTable.ReadString(866430)
                            alignments(col) = MatrixPrintHelpers.Defaults.Left
                            decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
                            ' A SizeSource of 1 selects the weighted sizes; any other value
                            ' selects the raw sizes.
                            If _panelSettings.SizeSource = 1 Then
                                cells(_currentIndex, col) = _panelSettings.WeightedSizes(_currentIndex)
                            Else
                                cells(_currentIndex, col) = _panelSettings.RawSizes(_currentIndex)
                            End If
                        End If
                        If _panelSettings.ShowStartRows = 1 Then
                            col = col + 1
                            headings(1, col) = StringTable.ReadString(488219)
                            headings(2, col) = StringTable.ReadString(1313318)
                            alignments(col) = MatrixPrintHelpers.Defaults.Left
                            decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Automatic
                            ' StartRows is read by position, not by panel index. For panel sizes
                            ' of 10 and 15, the positions read are 1 and then 11.
                            cells(_currentIndex, col) = _panelSettings.StartRows(position)
                            position = position + _panelSettings.Panels(_currentIndex).Size
                        End If
                        If _panelSettings.Mode = OutputModes.CalcMode.Single2 Then
                            col = col + 1
                            headings(1, col) = StringTable.ReadString(826591)
                            decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Format0
                            alignments(col) = MatrixPrintHelpers.Defaults.Center
                            cells(_currentIndex, col) = _panelSettings.Panels(_currentIndex).Total
                        End If
                        col = col + 1
                        headings(1, col) = StringTable.ReadString(760656)
                        alignments(col) = MatrixPrintHelpers.Defaults.Center
                        decimalSpecs(col) = AutoReportModule.AutoDecimalFormatSpec.Format0
                        ' The panel size column is always present, whatever the display flags are.
                        cells(_currentIndex, col) = _panelSettings.Panels(_currentIndex).Size
                        If _panelSettings.PanelCount > 1 Then
                            col = col + 1
                            ' The heading names the two percentage columns by their own numbers.
                            ' For example, when col is 4 the text includes 4 and 5.
                            headings(1, col) = StringTable.ReadString(1313339) & col & StringTable.ReadString(37484) & (col + 1) & StringTable.ReadString(1313352)
                            headings(2, col) = StringTable.ReadString(830486)
                            alignments(col) = MatrixPrintHelpers.Defaults.Center
                            decimalSpecs(col) = _sampleSize
                            ' This is the panel's share of the total size. A panel of size 50 out
                            ' of 200 gives 25, followed by the suffix.
                            cells(_currentIndex, col) = (100.0 * _panelSettings.Panels(_currentIndex).Size / _panelSettings.Size) & StringTable.ReadString(29421)
                            col = col + 1
                            headings(1, col) = ""
                            headings(2, col) = StringTable.ReadString(911476)
                            alignments(col) = MatrixPrintHelpers.Defaults.Center
                            decimalSpecs(col) = _sampleSize
                            ' The panel's proportion is scaled by 100 to read as a percentage.
                            cells(_currentIndex, col) = (100 * _panelSettings.Proportions(_currentIndex)) & StringTable.ReadString(29421)
                        End If
                    Next
                    ' The panel table passes decimalSpecs and no titles, so the title block
                    ' appears only with the level table written earlier.
                    AutoReportModule.WriteTable3(StringTable.ReadString(1313236), headings, cells,
                        alignments, decimalSpecs, Nothing, 0, Nothing,
                        0, _heading, 1, -1, "", "", 9, 0, 1, 0.25, 0.5, StringTable.ReadString(809100))
                Else
                    ' With a single panel, only the level table and its titles are written, using
                    ' the named enum values for the alignment, block kind and precision arguments.
                    AutoReportModule.WriteTable3(StringTable.ReadString(1313236), headings, cells,
                        alignments, Nothing, titles, 0, Nothing,
                        0, _heading, MatrixPrintHelpers.Defaults.Center, _sampleSize, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5, "")
                End If
            End If
        End Sub

    End Class
End Namespace
