' Builds and writes the printed results table for a panel report, running only when printing is
' switched on. One pass fills a header array and a per-column alignment array from the display
' switches in _panelSettings and from which dimensions have more than one level. A second pass
' walks every item of every group to fill the cell grid, adding columns in that same order.
' Footnotes about flagged or repeated groups and two title lines are then assembled, and
' everything goes to AutoReportModule.WriteTable3. The method reuses the shared field
' _currentIndex as its group counter, so the field holds a loop value afterwards.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportBuilder3

        Private Sub WriteResultTable()

            ' When _printFlag is anything other than 1 the method writes nothing at all.
            If (_printFlag = 1) Then

                Dim alignments() As MatrixPrintHelpers.Defaults
                Dim header(,) As Object
                Dim notes() As String
                Dim iCol As Integer = 0
                Dim iRow As Integer
                Dim iNote As Integer
                ' Arrays take columnCount as their upper bound and columns are filled from index
                ' 1, so index 0 stays empty. The header pass and the row pass must add columns
                ' under identical conditions and in identical order, or values land under the
                ' wrong caption.
                Dim columnCount As Integer = CountColumns(1)

                ReDim header(0, 0)
                ReDim alignments(columnCount)

                ' Header row 1 holds every caption, and row 2 exists only when a column with a
                ' second caption line is shown.
                If ((_panelSettings.ShowPopulation = 1) Or (_panelSettings.ShowWeights = 1) Or (_panelSettings.ShowProbabilities = 1)) Then
                    ReDim header(2, columnCount)
                Else
                    ReDim header(1, columnCount)
                End If

                ' Example: with row numbers and row labels on and a row dimension of 3 levels,
                ' columns become 1 row number, 2 row label, 3 row dimension, then 4 the section
                ' values.
                If (_panelSettings.ShowRowNumber = 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = StringTable.ReadString(999197)
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_panelSettings.ShowRowLabel = 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = StringTable.ReadString(1313318)
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_rowDimension.LevelCount > 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = _rowDimension.Name
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_columnDimension.LevelCount > 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = _columnDimension.Name
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_pageDimension.LevelCount > 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = _pageDimension.Name
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_panelSettings.ShowPopulation = 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = StringTable.ReadString(1313289)
                    header(2, iCol) = StringTable.ReadString(866430)
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_panelSettings.ShowItemIndex = 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = StringTable.ReadString(1056910)
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Center
                End If

                ' The section values column is added unconditionally, so every table has at least
                ' one column.
                iCol = iCol + 1
                header(1, iCol) = _sections.Name
                alignments(iCol) = MatrixPrintHelpers.Defaults.Left

                If (_panelSettings.ShowWeights = 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = _sections.Name
                    header(2, iCol) = StringTable.ReadString(866430)
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                If (_panelSettings.ShowProbabilities = 1) Then
                    iCol = iCol + 1
                    header(1, iCol) = StringTable.ReadString(953472)
                    header(2, iCol) = StringTable.ReadString(866430)
                    alignments(iCol) = MatrixPrintHelpers.Defaults.Left
                End If

                ' Rows are bounded by _panelSettings.Count, so the items across all groups must
                ' not exceed that count, or the row index runs past the array.
                Dim cells(_panelSettings.Count, columnCount) As Object
                ReDim notes(3)
                iNote = 0
                iCol = 0
                iRow = 0

                Dim titles() As String
                Dim iItem As Integer

                ' Rows are numbered continuously across groups, so iRow is the running position in
                ' the whole table, not within one group.
                For _currentIndex = 1 To _panelSettings.GroupCount
                    For iItem = 1 To _panelSettings.Groups(_currentIndex).Count
                        iRow = iRow + 1
                        iCol = 0

                        If (_panelSettings.ShowRowNumber = 1) Then
                            iCol = iCol + 1
                            cells(iRow, iCol) = iRow
                        End If

                        If (_panelSettings.ShowRowLabel = 1) Then
                            iCol = iCol + 1
                            cells(iRow, iCol) = _panelSettings.RowLabels(iRow)
                        End If

                        ' Row, column and page values are looked up per group, so every item in a
                        ' group repeats the same dimension values.
                        If (_rowDimension.LevelCount > 1) Then
                            iCol = iCol + 1
                            cells(iRow, iCol) = _panelSettings.RowValues(_currentIndex)
                        End If

                        If (_columnDimension.LevelCount > 1) Then
                            iCol = iCol + 1
                            cells(iRow, iCol) = _panelSettings.ColumnValues(_currentIndex)
                        End If

                        If (_pageDimension.LevelCount > 1) Then
                            iCol = iCol + 1
                            cells(iRow, iCol) = _panelSettings.PageValues(_currentIndex)
                        End If

                        If (_panelSettings.ShowPopulation = 1) Then
                            ' PopulationOption 1 shows the group totals; any other value shows the
                            ' population values.
                            If (_panelSettings.PopulationOption = 1) Then
                                iCol = iCol + 1
                                cells(iRow, iCol) = _panelSettings.PopulationTotals(_currentIndex)
                            Else
                                iCol = iCol + 1
                                cells(iRow, iCol) = _panelSettings.PopulationValues(_currentIndex)
                            End If
                        End If

                        If (_panelSettings.ShowItemIndex = 1) Then
                            iCol = iCol + 1
                            ' The item index is looked up by display position directly, while
                            ' values and weights below go through SortOrder.
                            cells(iRow, iCol) = _panelSettings.Groups(_currentIndex).ItemIndexes(iItem)
                        End If

                        iCol = iCol + 1
                        ' SortOrder maps display position iItem to the stored position, and
                        ' weights use the same mapping so each weight stays beside its value.
                        cells(iRow, iCol) = _panelSettings.Groups(_currentIndex).Values(_panelSettings.Groups(_currentIndex).SortOrder(iItem))

                        If (_panelSettings.ShowWeights = 1) Then
                            iCol = iCol + 1
                            cells(iRow, iCol) = _panelSettings.Groups(_currentIndex).Weights(_panelSettings.Groups(_currentIndex).SortOrder(iItem))
                        End If

                        If (_panelSettings.ShowProbabilities = 1) Then
                            iCol = iCol + 1
                            ' Probabilities are indexed by the running row number rather than by
                            ' group and item.
                            cells(iRow, iCol) = _panelSettings.Probabilities(iRow)
                        End If
                    Next iItem
                Next

                ' Only in Single2 mode, at most one note is added: the search stops at the first
                ' flagged group, and its wording depends on whether the panel has one group or
                ' several.
                If (_panelSettings.Mode = OutputModes.CalcMode.Single2) Then
                    For _currentIndex = 1 To _panelSettings.GroupCount
                        If (_panelSettings.Groups(_currentIndex).Flagged) Then
                            If (_panelSettings.GroupCount = 1) Then
                                iNote = iNote + 1
                                notes(iNote) = StringTable.ReadString(1313379)
                            Else
                                iNote = iNote + 1
                                notes(iNote) = StringTable.ReadString(1313657)
                            End If
                            Exit For
                        End If
                    Next
                End If

                ' At most one repeat note is added, from the first group repeated more than once.
                ' With a single group the repeat count is placed between two strings; otherwise a
                ' fixed message is used.
                For _currentIndex = 1 To _panelSettings.GroupCount
                    If (_panelSettings.Groups(_currentIndex).RepeatCount > 1) Then
                        ' A blank entry separates this note from an earlier one, so at most three
                        ' slots (1 to 3) are used, matching notes(3).
                        If (iNote >= 1) Then
                            iNote = iNote + 1
                            notes(iNote) = ""
                        End If
                        If (_panelSettings.GroupCount = 1) Then
                            iNote = iNote + 1
                            notes(iNote) = StringTable.ReadString(1314007) & _panelSettings.Groups(_currentIndex).RepeatCount & StringTable.ReadString(201514)
                        Else
                            iNote = iNote + 1
                            notes(iNote) = StringTable.ReadString(1314561)
                        End If
                        Exit For
                    End If
                Next

                ' Trims notes to the slots used. With no notes it keeps only the unused slot 0.
                ReDim Preserve notes(iNote)

                ' The first title joins a fixed string to _subtitle, and the second picks one of
                ' two strings by _showUnits before adding _reportScale.
                titles = New String() {StringTable.ReadString(1312634) & _subtitle,
                                       If(_showUnits, StringTable.ReadString(526078), StringTable.ReadString(526051)) & StringTable.ReadString(1312683) & _reportScale}

                ' Header, cells, alignments, titles, notes and _heading are passed along with
                ' fixed formatting arguments that this method never varies.
                Call AutoReportModule.WriteTable3(StringTable.ReadString(811758), header, cells, alignments, Nothing, titles, 0, notes, 0, _heading,
                                                   MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.Automatic, "", "",
                                                   AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, "")

            End If

        End Sub

    End Class
End Namespace
