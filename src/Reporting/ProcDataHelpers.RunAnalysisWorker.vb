' Computes descriptive statistics for each selected grid column on a background worker and writes
' every result into a numbered output slot through SetNumericCell, SetObjectCell and SetTextCell.
' For each column it first gathers the visible non-missing cell values, sorts them and builds
' distinct-value frequency lists. Then, depending on the column's data kind, it either computes
' sums, moments, percentiles, a normality probability and iterated outlier tests on a sorted
' numeric buffer, or writes only the earliest and latest values for dates. Which statistics run
' depends on nonzero entries of options.DataTypes2, and the index tested usually matches the slot
' number written. Buffers are used 1-based, and the worker's cancellation flag is polled inside
' every long loop.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Module ProcDataHelpers
    ''' <summary>
    ''' grid supplies the sheet, its row filter and the output slots, options.ColumnOrder lists the
    ''' column numbers to analyse, and worker receives one progress report per analysed column. A
    ''' cancellation exits at once, so the current column's slots may be only partly written and the
    ''' buffers are not released at the end.
    ''' </summary>
    Public Sub RunAnalysisWorker(ByRef grid As ZENDEZO.GrdFrm, ByRef options As ProcDataHelpers.AnalysisOptions, ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim cellText As String
        Dim cellType As ZENDEZO.Enums._CellType
        Dim cellNumber As Double
        Dim iqr, median, pct25, pct75, sumCube, stdDev, sumQuad, sumSq, distinctCount As Double
        Dim cellRef As Values.ValueType
        Dim groupFreq, swFault As Integer
        Dim swProbability, swStatistic As Double
        Dim outlier As Factors.OutlierType
        Dim medianDispersion As Double
        Dim dataKind As Values.DataKind
        Dim valueCount, numericCount As Double
        Dim frequencies() As Integer
        Dim coefVar As Double
        ' numbers and rowNumbers are parallel: position i holds a value and the sheet row it came
        ' from, until numbers is sorted. After that, sortOrder maps each sorted position back to
        ' its original index. allValues holds every non-missing value of any type for the
        ' distinct-value work.
        Dim allValues() As Object
        Dim proportionList, valueList As String
        Dim numbers() As Double
        Dim rowNumbers(), sortOrder() As Integer
        Dim distinctValues() As Object
        Dim deviation, kurtosis As Double
        Dim filledRows As Integer
        Dim lowerCI, meanAbsDev, medianAbsDev As Double
        Dim rowCount As Integer
        Dim mean, missingCount As Double
        Dim modeText, outlierText As String
        Dim pct01, pct05, pct10, pct50, pct90, pct95, pct99, stdError, skewness As Double
        Dim propByCount, freqByCount As String
        Dim total, sumAbsDev, sumAbsDevMedian, upperCI, variance As Double
        Dim cellValue As Object
        Dim insertVar, varNo, row As Integer
        Dim rankOrder() As Integer
        Dim shownCount, distinctIdx, listIdx As Integer
        Dim groupValues() As Object
        Dim groupSize As Integer
        Dim groupDone As Boolean
        Dim idx, jdx As Integer
        Dim sumIdx As Integer
        Dim modes() As Double
        Dim runLength, maxRun, modeCount, modeIdx, modeListIdx As Integer
        Dim momentIdx As Integer
        ' Outlier buffers are sized by the maximum number of test rounds, and each round fills one
        ' position, starting at 1.
        Dim outlierStats(), outlierProbs() As Double
        Dim removedIndex, significantCount, remaining As Integer
        Dim workValues(), outlierValues() As Double
        Dim outlierIdx, foundIndex, searchStart, resultIdx As Integer

        ' The row scan below visits rows 1 through this count for every column, whatever the
        ' column's own last filled row is.
        rowCount = grid.Sheet.NonEmptyRowCount
        ' Each buffer starts with only the unused slot 0, so that the ReDim calls at the end find
        ' an allocated array even when no column had data.
        ReDim allValues(0)
        ReDim numbers(0)
        ReDim distinctValues(0)
        ReDim frequencies(0)
        ReDim rowNumbers(0)
        ReDim sortOrder(0)
        ' Array.Sort reorders the caller's ColumnOrder array in place, so columns are labelled and
        ' analysed in ascending column-number order.
        Array.Sort(options.ColumnOrder)
        ' Label rows are inserted for every listed column before any statistics are computed,
        ' including column numbers of zero or below.
        For Each insertVar In options.ColumnOrder
            InsertRowWithLabels(insertVar, grid)
        Next
        For Each varNo In options.ColumnOrder
            If worker.CancellationPending Then
                Exit Sub
            End If
            InsertRowWithLabels(varNo, grid)
            ' Column numbers of zero or below get a label row but no statistics and no progress
            ' report.
            If varNo > 0 Then
                ' Slots 11, 23 and 37 are cleared to an empty string at the start of each column,
                ' before anything else is written for it.
                Call SetObjectCell(11, varNo, "", grid, options.DataTypes2, options.ColumnFlags)
                Call SetObjectCell(23, varNo, "", grid, options.DataTypes2, options.ColumnFlags)
                Call SetObjectCell(37, varNo, "", grid, options.DataTypes2, options.ColumnFlags)
                ' The last filled row sets the buffer capacity. When it is 0, nothing beyond the
                ' label and the three cleared slots is written for the column.
                filledRows = FindLastFilledRow(grid.Sheet, varNo)
                If filledRows > 0 Then

                    Call SetNumericCell(1, varNo, filledRows, grid, options.DataTypes2, options.ColumnFlags)

                    ' The data kind decides which cells reach the numbers buffer. Primary columns
                    ' take Number cells, Tertiary columns take DateValue cells, and Secondary
                    ' columns take neither.
                    dataKind = ToDataType(varNo)
                    cellRef.VarNo = varNo
                    valueCount = 0
                    numericCount = 0
                    missingCount = 0
                    ReDim allValues(filledRows)
                    ReDim numbers(filledRows)
                    ReDim rowNumbers(filledRows)
                    ' A row rejected by CanShowRow under the grid's filter and grouping is skipped
                    ' entirely. It is counted neither as missing nor as a value.
                    For row = 1 To rowCount
                        If worker.CancellationPending Then
                            Exit Sub
                        End If
                        cellRef.Row = row
                        If FilterEvaluator.CanShowRow(cellRef.Row, grid.Sheet, grid._groupByDefinition) Then
                            cellValue = GetCellValue(grid.Sheet, cellRef.Row, cellRef.VarNo)
                            ' ClassifyCellValue fills cellNumber, cellText and cellType by
                            ' reference. Only cellType drives the choices below.
                            ClassifyCellValue(cellValue, cellNumber, cellText, cellType)
                            'cellType is the datatype of the entry.
                            Select Case cellType
                                Case ZENDEZO.Enums._CellType.Number
                                    ' The count advances for every Number cell, but the value and
                                    ' its row are stored only when the column is Primary.
                                    numericCount = numericCount + 1
                                    If dataKind = Values.DataKind.Primary Then
                                        cellRef.InternalType = ZENDEZO.Enums._InternalType.Numeric
                                        ' With InternalType set on cellRef, ResolveCellValue
                                        ' re-reads the cell in numeric form. That resolved value
                                        ' replaces cellValue, so allValues also receives it below.
                                        cellValue = ResolveCellValue(grid.Sheet, cellRef)
                                        numbers(numericCount) = CDbl(cellValue)
                                        rowNumbers(numericCount) = cellRef.Row
                                    End If
                                Case ZENDEZO.Enums._CellType.Text
                                Case ZENDEZO.Enums._CellType.DateValue
                                    numericCount = numericCount + 1
                                    If dataKind = Values.DataKind.Tertiary Then
                                        cellRef.InternalType = ZENDEZO.Enums._InternalType.Date
                                        cellValue = ResolveCellValue(grid.Sheet, cellRef)
                                        ' CDbl turns the resolved date into a double so dates can
                                        ' be sorted like numbers. ConvertObjectToDate turns them
                                        ' back when they are written out.
                                        numbers(numericCount) = CDbl(cellValue)
                                        rowNumbers(numericCount) = cellRef.Row
                                    End If
                                Case ZENDEZO.Enums._CellType.Missing
                                    missingCount = missingCount + 1
                            End Select
                            ' Number, Text and DateValue cells all enter allValues, so valueCount
                            ' is the number of non-missing visible cells.
                            If cellType <> ZENDEZO.Enums._CellType.Missing Then
                                valueCount = valueCount + 1
                                allValues(valueCount) = cellValue
                            End If
                        End If
                    Next row
                    ' Buffers are trimmed to their counts. Slot 0 stays unused, so each upper
                    ' bound equals its count.
                    ReDim Preserve allValues(valueCount)
                    ReDim Preserve numbers(numericCount)
                    ReDim Preserve rowNumbers(numericCount)
                    ' Slots 1, 2 and 3 receive the filled-row count, the missing count and the
                    ' non-missing count. For example, 10 visible rows with 2 blanks give 2 missing
                    ' and 8 values.
                    Call SetNumericCell(2, varNo, missingCount, grid, options.DataTypes2, options.ColumnFlags)
                    Call SetNumericCell(3, varNo, valueCount, grid, options.DataTypes2, options.ColumnFlags)
                    If worker.CancellationPending Then
                        Exit Sub
                    End If
                    If valueCount > 0 Then
                        ' Sorting with the column's data kind places equal values next to each
                        ' other, which the distinct-value pass below depends on.
                        Call ArraySorter.SortObjectsInPlace(dataKind, valueCount, allValues)
                    End If
                    ' The Catch is empty, so an exception anywhere in the distinct and frequency
                    ' work abandons the rest of that work and processing moves on to the
                    ' kind-specific statistics. distinctCount keeps whatever value it had reached.
                    Try
                        distinctCount = 0
                        If valueCount > 0 Then
                            ReDim rankOrder(0)
                            ' The flags are combined with a bitwise Or, so the distinct table is
                            ' built when any of slots 4 through 10 is requested. The minimum, the
                            ' maximum and all four lists read from this table.
                            If (options.DataTypes2(4) Or options.DataTypes2(7) Or options.DataTypes2(9) Or options.DataTypes2(8) Or options.DataTypes2(10) Or options.DataTypes2(5) Or options.DataTypes2(6)) <> 0 Then
                                ReDim distinctValues(valueCount)
                                ReDim frequencies(valueCount)
                                distinctCount = distinctCount + 1
                                distinctValues(distinctCount) = allValues(1)
                                frequencies(distinctCount) = 1
                                ' The loop groups runs of equal neighbours in the sorted values.
                                ' For example, A, A, B, C, C, C gives distinct values A, B, C with
                                ' frequencies 2, 1, 3. Position 1 was seeded before the loop, so a
                                ' single value gives one entry with frequency 1.
                                For distinctIdx = 2 To valueCount
                                    If worker.CancellationPending Then
                                        Exit Sub
                                    End If
                                    ' DuplicateChecker.ValuesEqual compares values under the
                                    ' column's data kind, so equality follows the same rules used
                                    ' for the sort.
                                    If DuplicateChecker.ValuesEqual(dataKind, allValues(distinctIdx), allValues(distinctIdx - 1)) = False Then
                                        distinctCount = distinctCount + 1
                                        distinctValues(distinctCount) = allValues(distinctIdx)
                                        frequencies(distinctCount) = 1
                                    Else
                                        frequencies(distinctCount) = frequencies(distinctCount) + 1
                                    End If
                                Next distinctIdx
                                ReDim Preserve distinctValues(distinctCount)
                                ReDim Preserve frequencies(distinctCount)
                                ' rankOrder receives indices into frequencies ordered by
                                ' frequency. The grouped lists below walk it and expect equal
                                ' frequencies to sit next to each other.
                                Call ArraySorter.ArgSortInts(1, distinctCount, frequencies, rankOrder)
                                ' Slot 4 gets the number of distinct values. Slots 5 and 6 get the
                                ' first and last distinct values in sort order, converted back to
                                ' dates for Tertiary columns.
                                Call SetNumericCell(4, varNo, distinctCount, grid, options.DataTypes2, options.ColumnFlags)
                                Select Case dataKind
                                    Case Values.DataKind.Tertiary
                                        Call SetObjectCell(5, varNo, ConvertObjectToDate(distinctValues(1)), grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetObjectCell(6, varNo, ConvertObjectToDate(distinctValues(distinctCount)), grid, options.DataTypes2, options.ColumnFlags)
                                    Case Else
                                        Call SetObjectCell(5, varNo, distinctValues(1), grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetObjectCell(6, varNo, distinctValues(distinctCount), grid, options.DataTypes2, options.ColumnFlags)
                                End Select
                            End If
                            If (options.DataTypes2(7) Or options.DataTypes2(8)) <> 0 Then
                                valueList = ""
                                proportionList = ""
                                shownCount = 0
                                ' Entries are listed in value order and capped at
                                ' FirstStorageColumn2. Each entry is the value followed by its
                                ' count or proportion between two table strings. The proportion is
                                ' frequency divided by valueCount before formatting; for example,
                                ' 3 of 8 values gives 0.375.
                                For listIdx = 1 To Min(distinctCount, options.FirstStorageColumn2)
                                    If worker.CancellationPending Then
                                        Exit Sub
                                    End If
                                    Select Case dataKind
                                        Case Values.DataKind.Tertiary
                                            valueList &= ConvertObjectToDate(distinctValues(listIdx)) & StringTable.ReadString(49839) & frequencies(listIdx) & StringTable.ReadString(37224)
                                            proportionList &= ConvertObjectToDate(distinctValues(listIdx)) & StringTable.ReadString(49839) & Format(frequencies(listIdx) / valueCount, StringTable.ReadString(1441815)) & StringTable.ReadString(37224)
                                        Case Else
                                            valueList &= distinctValues(listIdx) & StringTable.ReadString(49839) & frequencies(listIdx) & StringTable.ReadString(37224)
                                            proportionList &= distinctValues(listIdx) & StringTable.ReadString(49839) & Format(frequencies(listIdx) / valueCount, StringTable.ReadString(1441815)) & StringTable.ReadString(37224)
                                    End Select
                                    ' The separator test compares against distinctCount rather
                                    ' than the cap. When the list is cut short, a separator
                                    ' therefore still follows the last shown entry, and the
                                    ' overflow marker is appended after it.
                                    If listIdx < distinctCount Then
                                        valueList = valueList & Values.SecondaryText & StringTable.ReadString(50523)
                                    End If
                                    If listIdx < distinctCount Then
                                        proportionList = proportionList & Values.SecondaryText & StringTable.ReadString(50523)
                                    End If
                                Next listIdx
                                ' The marker is added only when there are more distinct values
                                ' than the cap allows.
                                If distinctCount > options.FirstStorageColumn2 Then
                                    valueList = valueList & StringTable.ReadString(526554)
                                End If
                                If distinctCount > options.FirstStorageColumn2 Then
                                    proportionList = proportionList & StringTable.ReadString(526554)
                                End If
                                If options.DataTypes2(7) <> 0 Then
                                    Call SetTextCell(7, varNo, valueList, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                                If options.DataTypes2(8) <> 0 Then
                                    Call SetTextCell(8, varNo, proportionList, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                            End If


                            ' These lists group values that share a frequency: each group's values
                            ' are sorted by value and followed by one count or proportion. For
                            ' example, frequencies A 3, B 1, C 3 give a group A, C with 3 and a
                            ' group B with 1, in the order rankOrder gives.
                            If (options.DataTypes2(9) Or options.DataTypes2(10)) <> 0 Then
                                ReDim groupValues(distinctCount)
                                freqByCount = ""
                                propByCount = ""
                                shownCount = 0
                                groupDone = False
                                groupSize = 0
                                ReDim groupValues(distinctCount)
                                For idx = 1 To distinctCount
                                    If worker.CancellationPending Then
                                        Exit Sub
                                    End If
                                    ' groupFreq holds the frequency of the group being built, and
                                    ' it still holds the last group's frequency after the loop
                                    ' ends.
                                    groupFreq = frequencies(rankOrder(idx))
                                    groupSize = groupSize + 1
                                    groupValues(groupSize) = distinctValues(rankOrder(idx))
                                    ' A group closes when the next ranked frequency differs or
                                    ' when the last ranked value is reached.
                                    If idx < distinctCount Then
                                        If frequencies(rankOrder(idx)) <> frequencies(rankOrder(idx + 1)) Then
                                            groupDone = True
                                        End If
                                    Else
                                        groupDone = True
                                    End If
                                    If groupDone = True Then
                                        ReDim Preserve groupValues(groupSize)
                                        ' Only the closed group is sorted, so values follow the
                                        ' column's order within a frequency while the groups
                                        ' follow rankOrder.
                                        Call ArraySorter.SortObjectsInPlace(dataKind, groupSize, groupValues)
                                        If freqByCount <> "" Then
                                            freqByCount = freqByCount & StringTable.ReadString(50523)
                                        End If
                                        If propByCount <> "" Then
                                            propByCount = propByCount & StringTable.ReadString(50523)
                                        End If
                                        For jdx = 1 To groupSize
                                            If worker.CancellationPending Then
                                                Exit Sub
                                            End If
                                            Select Case dataKind
                                                Case Values.DataKind.Tertiary
                                                    freqByCount = freqByCount & ConvertObjectToDate(groupValues(jdx))
                                                    propByCount = propByCount & ConvertObjectToDate(groupValues(jdx))
                                                Case Else
                                                    freqByCount = freqByCount & groupValues(jdx)
                                                    propByCount = propByCount & groupValues(jdx)
                                            End Select
                                            shownCount = shownCount + 1
                                            If jdx < groupSize Then
                                                freqByCount = freqByCount & Values.PrimaryText & StringTable.ReadString(50523)
                                            End If
                                            If jdx < groupSize Then
                                                propByCount = propByCount & Values.PrimaryText & StringTable.ReadString(50523)
                                            End If
                                            ' shownCount counts values across all groups. When it
                                            ' reaches the cap, the overflow marker is added if
                                            ' this group still has more values, and the inner loop
                                            ' stops. The outer loop then stops after the count is
                                            ' appended.
                                            If shownCount = options.FirstStorageColumn2 Then
                                                If jdx < groupSize Then
                                                    freqByCount = freqByCount & StringTable.ReadString(526554)
                                                    propByCount = propByCount & StringTable.ReadString(526554)
                                                End If
                                                Exit For

                                            End If
                                        Next jdx
                                        ' The shared frequency, or its proportion of valueCount,
                                        ' is appended once after the group's values, using the
                                        ' same table strings as the value-ordered lists.
                                        freqByCount = freqByCount & StringTable.ReadString(49839) & groupFreq & StringTable.ReadString(37224)
                                        propByCount = propByCount & StringTable.ReadString(49839) & Format(groupFreq / valueCount, StringTable.ReadString(1441815)) & StringTable.ReadString(37224)
                                        If idx < distinctCount Then
                                            freqByCount = freqByCount & Values.SecondaryText
                                        End If

                                        If idx < distinctCount Then
                                            propByCount = propByCount & Values.SecondaryText
                                        End If
                                        If shownCount = options.FirstStorageColumn2 Then
                                            Exit For
                                        End If
                                        ' A fresh buffer and counters are set up for the next
                                        ' group, since the closed group's buffer was trimmed to
                                        ' its size.
                                        ReDim groupValues(distinctCount)
                                        groupSize = 0
                                        groupDone = False
                                    End If
                                Next idx
                                ReDim groupValues(0)
                                ' When the last group written has a higher frequency than the
                                ' final ranked value, the walk stopped before reaching the final
                                ' group, and a further table string is appended to both lists.
                                If groupFreq > frequencies(rankOrder(distinctCount)) Then
                                    freqByCount = freqByCount & StringTable.ReadString(1441824)
                                End If
                                If groupFreq > frequencies(rankOrder(distinctCount)) Then
                                    propByCount = propByCount & StringTable.ReadString(1441824)
                                End If
                                If options.DataTypes2(9) <> 0 Then
                                    Call SetTextCell(9, varNo, freqByCount, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                                If options.DataTypes2(10) <> 0 Then
                                    Call SetTextCell(10, varNo, propByCount, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                            End If

                        End If
                    Catch ex As Exception
                    End Try

                    If worker.CancellationPending Then
                        Exit Sub
                    End If

                    ' Primary columns get the full numeric statistics, Secondary columns get
                    ' nothing more, and Tertiary columns get the count and the earliest and latest
                    ' dates.
                    Select Case dataKind
                        Case Values.DataKind.Primary
                            ' Slot 12 receives the number of Number cells seen in visible rows.
                            Call SetNumericCell(12, varNo, numericCount, grid, options.DataTypes2, options.ColumnFlags)

                            If numericCount > 0 Then
                                If options.DataTypes2(44) <> 0 Then
                                    ' The index sort runs before numbers is sorted in place, so
                                    ' sortOrder records where each sorted value sat in the
                                    ' original order. It runs only for slot 44, whose outlier
                                    ' report uses it to find source rows.
                                    Call ArraySorter.ArgSortDoubles(numericCount, numbers, sortOrder)
                                End If
                                ' Every statistic below reads numbers in ascending order, from
                                ' position 1 to numericCount.
                                Call ArraySorter.SortLeadingDoubles(numericCount, numbers)
                                Try
                                    total = 0
                                    For sumIdx = 1 To numericCount
                                        If worker.CancellationPending Then
                                            Exit Sub
                                        End If
                                        total = total + numbers(sumIdx)
                                    Next sumIdx
                                Catch ex As Exception
                                    ' -1.7E+308 is the failure value written in place of a
                                    ' statistic. The IQR step later tests the quartiles against
                                    ' it.
                                    total = -1.7E+308
                                End Try
                                Call SetNumericCell(13, varNo, total, grid, options.DataTypes2, options.ColumnFlags)
                                Try
                                    ' numericCount is at least 1 inside this branch, so the
                                    ' division has a nonzero divisor.
                                    mean = total / numericCount
                                Catch ex As Exception
                                    mean = -1.7E+308
                                End Try
                                Call SetNumericCell(14, varNo, mean, grid, options.DataTypes2, options.ColumnFlags)

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If

                                ' The median is also computed for slots 39 and 41, because the
                                ' median absolute deviation subtracts it and the median dispersion
                                ' divides by it.
                                If (options.DataTypes2(15) Or options.DataTypes2(39) Or options.DataTypes2(41)) <> 0 Then
                                    Try
                                        median = StatisticsCalc.InterpolatedPercentile(1, 0.5, numericCount, numbers)
                                    Catch ex As Exception
                                        median = -1.7E+308
                                    End Try
                                    Call SetNumericCell(15, varNo, median, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                ' The mode is found from runs of equal neighbours in the sorted
                                ' numbers. For example, 1, 2, 2, 3, 3, 4 ends with maxRun 2 and
                                ' modes 2 and 3, because a longer run resets the list and a run
                                ' equal to the longest is added to it.
                                If options.DataTypes2(16) <> 0 Then
                                    Try
                                        ReDim modes(numericCount)
                                        runLength = 1
                                        maxRun = 1
                                        modeCount = 1
                                        modes(1) = numbers(modeCount)
                                        For modeIdx = 2 To numericCount
                                            If worker.CancellationPending Then
                                                Exit Sub
                                            End If
                                            If numbers(modeIdx) <> numbers(modeIdx - 1) Then
                                                runLength = 1
                                                If runLength > maxRun Then
                                                    maxRun = runLength
                                                    modeCount = 1
                                                    modes(modeCount) = numbers(modeIdx)
                                                ElseIf runLength = maxRun Then
                                                    modeCount = modeCount + 1
                                                    modes(modeCount) = numbers(modeIdx)
                                                End If
                                            Else
                                                runLength = runLength + 1
                                                If runLength > maxRun Then
                                                    maxRun = runLength
                                                    modeCount = 1
                                                    modes(modeCount) = numbers(modeIdx)
                                                ElseIf runLength = maxRun Then
                                                    modeCount = modeCount + 1
                                                    modes(modeCount) = numbers(modeIdx)
                                                End If
                                            End If
                                        Next modeIdx
                                        modeText = ""
                                        ' No mode is reported when the number of modes equals
                                        ' distinctCount, which is the case when every distinct
                                        ' value ties for the top frequency. None is reported
                                        ' either when maxRun is 1, meaning all values are
                                        ' distinct. distinctCount comes from the distinct-table
                                        ' block and stays 0 when that block did not run.
                                        If modeCount <> distinctCount Then
                                            If maxRun > 1 Then
                                                For modeListIdx = 1 To Min(modeCount, options.FirstStorageColumn2)
                                                    ' At most FirstStorageColumn2 modes are listed, with
                                                    ' separators between them, then an overflow marker
                                                    ' if needed, then the run length between table
                                                    ' strings.
                                                    modeText = modeText & modes(modeListIdx) & If(modeListIdx < modeCount, Values.PrimaryText & StringTable.ReadString(50523), "")
                                                Next modeListIdx
                                                If modeCount > options.FirstStorageColumn2 Then
                                                    modeText = modeText & StringTable.ReadString(526554)
                                                End If
                                                modeText = modeText & StringTable.ReadString(49839) & maxRun & StringTable.ReadString(37224)
                                            Else
                                                modeText = ""
                                            End If
                                        End If
                                        ReDim modes(0)
                                    Catch ex As Exception
                                        ' When an exception occurs, a fixed table string is
                                        ' written instead of the mode list.
                                        modeText = StringTable.ReadString(1441833)
                                    End Try
                                    Call SetTextCell(16, varNo, modeText, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If

                                ' The spread statistics need at least two values, because the
                                ' variance divides by numericCount − 1.
                                If numericCount > 1 Then
                                    ' One pass accumulates all the deviation sums whenever any
                                    ' dependent slot is requested. Slot 44 is included because the
                                    ' outlier test checks stdDev.
                                    If (options.DataTypes2(21) Or options.DataTypes2(19) Or options.DataTypes2(20) Or options.DataTypes2(17) Or options.DataTypes2(18) Or options.DataTypes2(38) Or options.DataTypes2(39) Or options.DataTypes2(40) Or options.DataTypes2(41) Or options.DataTypes2(42) Or options.DataTypes2(43) Or options.DataTypes2(44)) <> 0 Then
                                        Try
                                            sumSq = 0
                                            sumCube = 0
                                            sumQuad = 0
                                            sumAbsDev = 0
                                            sumAbsDevMedian = 0
                                            For momentIdx = 1 To numericCount
                                                If worker.CancellationPending Then
                                                    Exit Sub
                                                End If
                                                ' SafeAdd with the negated mean and median produces
                                                ' each deviation; the median used is the value
                                                ' computed above for this column.
                                                deviation = SpecialFunctions.SafeAdd(numbers(momentIdx), -mean)
                                                sumSq = sumSq + deviation * deviation
                                                sumCube = sumCube + deviation * deviation * deviation
                                                sumQuad = sumQuad + deviation * deviation * deviation * deviation
                                                sumAbsDev = sumAbsDev + Abs(deviation)
                                                sumAbsDevMedian = sumAbsDevMedian + Abs(SpecialFunctions.SafeAdd(numbers(momentIdx), -median))
                                            Next momentIdx
                                            ' This is the sample variance. For 1, 2, 3: the mean
                                            ' is 2, the deviations are −1, 0, 1, so sumSq is 2,
                                            ' the variance is 2/2 = 1, stdDev is 1 and stdError is
                                            ' 1/√3 ≈ 0.577.
                                            variance = sumSq / (numericCount - 1)
                                            stdDev = Sqrt(variance)
                                            stdError = stdDev / Sqrt(numericCount)
                                            ' The interval is the mean plus or minus the 0.975
                                            ' quantile from ComputeQuantile, given numericCount −
                                            ' 1, times the standard error.
                                            lowerCI = mean - DistributionFunctions.ComputeQuantile(0.975, numericCount - 1) * stdError
                                            upperCI = mean + DistributionFunctions.ComputeQuantile(0.975, numericCount - 1) * stdError

                                            ' Both mean absolute deviations divide by n, not n −
                                            ' 1. For 1, 2, 3 each gives 2/3 ≈ 0.667.
                                            meanAbsDev = sumAbsDev / numericCount
                                            medianAbsDev = sumAbsDevMedian / numericCount
                                        Catch ex As Exception
                                            variance = -1.7E+308
                                            stdDev = -1.7E+308
                                            stdError = -1.7E+308
                                            lowerCI = -1.7E+308
                                            upperCI = -1.7E+308
                                            meanAbsDev = -1.7E+308
                                            medianAbsDev = -1.7E+308
                                        End Try
                                        ' All seven results are passed on together. Any of them
                                        ' may hold the failure value if the pass threw.
                                        Call SetNumericCell(21, varNo, variance, grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetNumericCell(19, varNo, stdDev, grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetNumericCell(20, varNo, stdError, grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetNumericCell(17, varNo, lowerCI, grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetNumericCell(18, varNo, upperCI, grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetNumericCell(38, varNo, meanAbsDev, grid, options.DataTypes2, options.ColumnFlags)
                                        Call SetNumericCell(39, varNo, medianAbsDev, grid, options.DataTypes2, options.ColumnFlags)
                                        ' The coefficient of variation is stdDev divided by mean.
                                        ' Slot 40 is not written for this column when the mean is
                                        ' zero.
                                        If mean <> 0 Then
                                            Try
                                                coefVar = stdDev / mean
                                            Catch ex As Exception
                                                coefVar = -1.7E+308
                                            End Try
                                            Call SetNumericCell(40, varNo, coefVar, grid, options.DataTypes2, options.ColumnFlags)
                                        End If
                                        ' Slot 41 is not written when the median is zero.
                                        If median <> 0 Then
                                            Try
                                                medianDispersion = medianAbsDev / median
                                            Catch ex As Exception
                                                medianDispersion = -1.7E+308
                                            End Try
                                            Call SetNumericCell(41, varNo, medianDispersion, grid, options.DataTypes2, options.ColumnFlags)
                                        End If
                                        ' Skewness and kurtosis use population moments: the third
                                        ' moment over the second to the power 1.5, and the fourth
                                        ' over the second squared. For 1, 2, 3 these give 0 and
                                        ' (2/3)/(2/3)² = 1.5. When all values are equal, sumSq is
                                        ' 0 and both slots are skipped.
                                        If sumSq <> 0 Then
                                            Try
                                                skewness = sumCube / numericCount / (sumSq / numericCount) ^ 1.5
                                                kurtosis = sumQuad / numericCount / (sumSq / numericCount) ^ 2
                                            Catch ex As Exception
                                                skewness = -1.7E+308
                                                kurtosis = -1.7E+308
                                            End Try
                                            Call SetNumericCell(42, varNo, skewness, grid, options.DataTypes2, options.ColumnFlags)
                                            Call SetNumericCell(43, varNo, kurtosis, grid, options.DataTypes2, options.ColumnFlags)
                                        End If
                                    End If

                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(22) <> 0 Then
                                    ' Shapiro-Wilk runs only with three or more values, and only
                                    ' its probability is written, to slot 22.
                                    If numericCount >= 3 Then
                                        Call ShapiroWilk.Compute(numericCount, numbers, swStatistic, swProbability, swFault)
                                        Call SetNumericCell(22, varNo, swProbability, grid, options.DataTypes2, options.ColumnFlags)
                                    End If
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                ' Each percentile runs only when its slot is requested. The 25th
                                ' and 75th percentiles also run for slot 27, because the IQR needs
                                ' them.
                                If options.DataTypes2(28) <> 0 Then
                                    Try
                                        pct01 = StatisticsCalc.InterpolatedPercentile(1, 0.01, numericCount, numbers)
                                    Catch ex As Exception
                                        pct01 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(28, varNo, pct01, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(29) <> 0 Then
                                    Try
                                        pct05 = StatisticsCalc.InterpolatedPercentile(1, 0.05, numericCount, numbers)
                                    Catch ex As Exception
                                        pct05 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(29, varNo, pct05, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(30) <> 0 Then
                                    Try
                                        pct10 = StatisticsCalc.InterpolatedPercentile(1, 0.1, numericCount, numbers)
                                    Catch ex As Exception
                                        pct10 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(30, varNo, pct10, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If (options.DataTypes2(31) Or options.DataTypes2(27)) <> 0 Then
                                    Try
                                        pct25 = StatisticsCalc.InterpolatedPercentile(1, 0.25, numericCount, numbers)
                                    Catch ex As Exception
                                        pct25 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(31, varNo, pct25, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(32) <> 0 Then
                                    Try
                                        pct50 = StatisticsCalc.InterpolatedPercentile(1, 0.5, numericCount, numbers)
                                    Catch ex As Exception
                                        pct50 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(32, varNo, pct50, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If (options.DataTypes2(33) Or options.DataTypes2(27)) <> 0 Then
                                    Try
                                        pct75 = StatisticsCalc.InterpolatedPercentile(1, 0.75, numericCount, numbers)
                                    Catch ex As Exception
                                        pct75 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(33, varNo, pct75, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(34) <> 0 Then
                                    Try
                                        pct90 = StatisticsCalc.InterpolatedPercentile(1, 0.9, numericCount, numbers)
                                    Catch ex As Exception
                                        pct90 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(34, varNo, pct90, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(35) <> 0 Then
                                    Try
                                        pct95 = StatisticsCalc.InterpolatedPercentile(1, 0.95, numericCount, numbers)
                                    Catch ex As Exception
                                        pct95 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(35, varNo, pct95, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(36) <> 0 Then
                                    Try
                                        pct99 = StatisticsCalc.InterpolatedPercentile(1, 0.99, numericCount, numbers)
                                    Catch ex As Exception
                                        pct99 = -1.7E+308
                                    End Try
                                    Call SetNumericCell(36, varNo, pct99, grid, options.DataTypes2, options.ColumnFlags)
                                End If
                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(27) <> 0 Then
                                    Try
                                        ' The IQR is formed only from quartiles that are not the
                                        ' failure value. For example, quartiles 2.5 and 7.5 give
                                        ' 5.
                                        If (pct75 <> -1.7E+308) And (pct25 <> -1.7E+308) Then
                                            iqr = pct75 - pct25
                                        End If
                                    Catch ex As Exception
                                        iqr = -1.7E+308
                                    End Try
                                    Call SetNumericCell(27, varNo, iqr, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If

                                ' Because numbers is sorted, its ends give the minimum, maximum
                                ' and range. For example, 3, 7, 12 gives 3, 12 and 9.
                                Call SetNumericCell(24, varNo, numbers(1), grid, options.DataTypes2, options.ColumnFlags)
                                Call SetNumericCell(25, varNo, numbers(numericCount), grid, options.DataTypes2, options.ColumnFlags)
                                Call SetNumericCell(26, varNo, numbers(numericCount) - numbers(1), grid, options.DataTypes2, options.ColumnFlags)

                                If worker.CancellationPending Then
                                    Exit Sub
                                End If
                                If options.DataTypes2(44) <> 0 Then
                                    Try
                                        outlierText = ""
                                        ' The test needs more than three values and a positive
                                        ' stdDev from the moment pass, so constant columns produce
                                        ' an empty outlier text.
                                        If (numericCount > 3 And stdDev > 0) Then

                                            outlier.SumCnt = numericCount
                                            outlier.HypoType = 0
                                            ' The round count is Weight percent of the values,
                                            ' truncated and capped by NumItemCols2, then kept
                                            ' between 1 and the value count. For example, Weight
                                            ' 10 with 25 values gives Int(2.5) = 2, while Weight 2
                                            ' gives Int(0.5) = 0, which is raised to 1.
                                            outlier.MaxOutliers = Min(Int(options.Weight / 100 * outlier.SumCnt), options.NumItemCols2)
                                            outlier.Alpha = 0.05
                                            If outlier.MaxOutliers < 1 Then
                                                outlier.MaxOutliers = 1
                                            End If
                                            If outlier.MaxOutliers > outlier.SumCnt Then
                                                outlier.MaxOutliers = outlier.SumCnt
                                            End If

                                            ReDim outlierValues(outlier.MaxOutliers), outlierStats(outlier.MaxOutliers), outlierProbs(outlier.MaxOutliers)
                                            significantCount = 0
                                            remaining = outlier.SumCnt
                                            ' A clone is tested, because each round removes a
                                            ' value from workValues while numbers must stay whole
                                            ' for the row lookup below.
                                            workValues = CType(numbers.Clone(), Double())
                                            removedIndex = 0
                                            For outlierIdx = 1 To outlier.MaxOutliers
                                                If worker.CancellationPending Then
                                                    Exit Sub
                                                End If
                                                ' Each round tests the current remaining values and
                                                ' returns a candidate value, its statistic, its
                                                ' probability and its index. GrubbsUpdate then
                                                ' removes that value. significantCount becomes the
                                                ' last round below Alpha, so every candidate up to
                                                ' that round is reported, including earlier rounds
                                                ' that were not significant themselves.
                                                ZENDEZO.OutlierTestsSubs.GrubbsCalc(outlier.HypoType, remaining, workValues, outlierValues(outlierIdx), outlierStats(outlierIdx), outlierProbs(outlierIdx), removedIndex)
                                                If outlierProbs(outlierIdx) < outlier.Alpha Then
                                                    significantCount = outlierIdx
                                                End If
                                                ZENDEZO.OutlierTestsSubs.GrubbsUpdate(remaining, workValues, removedIndex)
                                            Next outlierIdx

                                            ReDim workValues(0)

                                            If significantCount > 0 Then
                                                searchStart = 1
                                                For resultIdx = 1 To significantCount
                                                    ' Each candidate is looked up in the sorted numbers
                                                    ' from searchStart; starting at 1 skips the unused
                                                    ' slot 0. When the next candidate has the same
                                                    ' value, the following search starts past this
                                                    ' match, so equal outliers map to different
                                                    ' positions.
                                                    foundIndex = Array.IndexOf(numbers, outlierValues(resultIdx), searchStart)

                                                    If (resultIdx < significantCount) Then
                                                        If (outlierValues(resultIdx) = outlierValues(resultIdx + 1)) Then
                                                            searchStart = foundIndex + 1
                                                        Else
                                                            searchStart = 1
                                                        End If
                                                    End If

                                                    ' sortOrder turns the sorted position into the
                                                    ' original index, and rowNumbers turns that into the
                                                    ' sheet row. Each entry is the value followed by its
                                                    ' row between table strings.
                                                    outlierText = outlierText & outlierValues(resultIdx) & StringTable.ReadString(49839) & rowNumbers(sortOrder(foundIndex)) & StringTable.ReadString(37224)
                                                    If (resultIdx < significantCount) Then
                                                        outlierText = outlierText & Values.PrimaryText & StringTable.ReadString(50523)
                                                    End If
                                                Next resultIdx
                                            End If
                                        End If
                                    Catch ex As Exception
                                        ' When an exception occurs, a fixed table string replaces
                                        ' the outlier list.
                                        outlierText = StringTable.ReadString(1441833)
                                    End Try

                                    Call SetTextCell(44, varNo, outlierText, grid, options.DataTypes2, options.ColumnFlags)
                                End If

                            End If
                        ' Secondary columns get only the counts and distinct-value results already
                        ' written.
                        Case Values.DataKind.Secondary
                            If worker.CancellationPending Then
                                Exit Sub
                            End If
                        Case Values.DataKind.Tertiary
                            If worker.CancellationPending Then
                                Exit Sub
                            End If

                            ' For date columns, slot 12 counts DateValue cells in visible rows.
                            Call SetNumericCell(12, varNo, numericCount, grid, options.DataTypes2, options.ColumnFlags)
                            If numericCount > 0 Then
                                Try
                                    ' A failed sort is ignored, and the first and last buffer
                                    ' entries are still written below as dates.
                                    Call ArraySorter.SortLeadingDoubles(numericCount, numbers)
                                Catch ex As Exception
                                End Try
                                ' The earliest and latest dates go to slots 24 and 25. No range is
                                ' written for dates.
                                Call SetObjectCell(24, varNo, ConvertObjectToDate(numbers(1)), grid, options.DataTypes2, options.ColumnFlags)
                                Call SetObjectCell(25, varNo, ConvertObjectToDate(numbers(numericCount)), grid, options.DataTypes2, options.ColumnFlags)
                            End If
                    End Select

                End If
            End If
            If varNo > 0 Then
                ' The progress value is the column number itself, not a percentage.
                worker.ReportProgress(varNo)
            End If
        Next

        ' The working buffers are shrunk back to one slot once all columns are done. A cancelled
        ' run leaves before this point.
        ReDim allValues(0)
        ReDim numbers(0)
        ReDim distinctValues(0)
        ReDim frequencies(0)
        ReDim rowNumbers(0)
        ReDim sortOrder(0)
    End Sub
End Module
End Namespace
