' Writes one statistics table into the report at _outputHandle from the rows in _rows, with the
' column set chosen by statType (1, 2 or 3). On its first pass it emits a title, the option lines
' and three heading lines, then one overall row taken from the last entry,
' _rows(_options.RowCount). After that it walks the groups in turn: first the row at LevelCount +
' groupIndex, then every level row whose Revision equals the group. Each row is written as a
' formatted raw row, and rows whose Index is 1 also get a second row built from the Cells(1)
' values. Counts of flagged and skipped rows gathered along the way decide the footer notes, and a
' keep-together layout is applied last.
Namespace Reporting
    Partial Friend NotInheritable Class FactorTableWriter

        ''' <summary>
        ''' Reads mode and never assigns it, even though it is passed ByRef. Mode 0 writes every raw
        ''' row, the row-label cells and the footnotes; any other mode writes raw rows only for
        ''' indexes beyond LevelCount. The code expects a fixed layout in _rows. Indexes
        ''' 1..LevelCount are levels and LevelCount+groupIndex is a group's row. The summary row
        ''' sits at LevelCount+1, plus GroupCount when there are several groups, and RowCount is the
        ''' last row. Example: with LevelCount 4 and GroupCount 3, the group rows are 5, 6 and 7 and
        ''' the summary row is 8. With GroupCount 1, the group row and the summary row are both 5.
        ''' </summary>
        Private Sub BuildFactorRows(ByRef mode As Integer, ByVal statType As Integer)
            ' Cleared on every call, so the heading block below runs once per call, for the first
            ' row written.
            _headerWritten = 0
            Dim groupHeading As String
            Dim headingText As String
            Dim valueHeading As String
            Dim testHeading As String
            Dim altHeading As String
            ' Remains empty if the heading block never runs, for example when GroupCount is 0.
            Dim responseLabel As String = ""
            headingText = ""
            valueHeading = ""
            testHeading = ""
            altHeading = ""
            groupHeading = ""
            ' Counts the rows that take the non-zero Order branch further down. When the count is
            ' non-zero, the closing footnote about skipped rows is added in mode 0.
            _options.SkippedCount = 0
            Dim totalWritten As Integer
            ' Counts the rows that get the marked label. The footer only checks whether it is
            ' above zero.
            Dim flaggedCount As Integer = 0
            ' Set to 1 once the overall row has been written, so that row appears a single time,
            ' just before the first group's rows.
            totalWritten = 0

            ' With GroupCount 0 this loop never runs, so no headings or rows are written and only
            ' the footer and layout steps take effect.
            For groupIndex As Integer = 1 To _options.GroupCount
                ' Reset for each group, so the group's label cell is written once, in front of
                ' that group's first printed row.
                _groupLabelWritten = 0
                ' These three totals are filled by the pre-pass below before any of the group's
                ' rows are printed. The totals line at Index 1 reads them.
                Dim countSum As Double = 0
                Dim percentSum As Double = 0
                Dim profileSum As Double = 0
                ' Sized 0..RowCount. Position 1 holds the group's own row, and matching level rows
                ' are appended from position 2. The array only has room if at most RowCount-1
                ' levels belong to one group.
                Dim rowIndexes(_options.RowCount) As Integer
                ' The group's own row is placed first, so it prints ahead of its levels.
                rowIndexes(1) = _options.LevelCount + groupIndex
                Dim rowTotal As Integer = 1
                ' Same computation as summaryIndex further down. The summary row's
                ' Cells(1).Samples holds the per-level counts, and Samples(0) holds their base.
                Dim summaryRow As Integer = _options.LevelCount + 1
                If _options.GroupCount > 1 Then
                    summaryRow = summaryRow + _options.GroupCount
                End If

                For levelIndex As Integer = 1 To _options.LevelCount
                    ' A level belongs to the current group when its Revision equals groupIndex. A
                    ' level whose Revision matches no group is never printed.
                    If groupIndex = _rows(levelIndex).Revision Then
                        rowTotal = rowTotal + 1
                        rowIndexes(rowTotal) = levelIndex
                        With _rows(summaryRow).Members(statType).Cells(1)
                            ' Both conditions are tested because And does not short-circuit. A
                            ' negative level count or a zero base drops the level from all three
                            ' sums. Example: a sample of 30 on a base of 120 adds 25 to
                            ' percentSum.
                            If .Samples(levelIndex) >= 0 And .Samples(0) > 0 Then
                                percentSum += 100 * .Samples(levelIndex) / .Samples(0)
                                countSum += _rows(levelIndex).Pressures(statType)
                                ' The per-level counts come from the last row's Cells(0).Profile,
                                ' indexed by level number.
                                profileSum += _rows(_options.RowCount).Members(statType).Cells(0).Profile(levelIndex)
                            End If
                        End With
                    End If
                Next levelIndex

                ' Visits the group row at position 1 and then the levels in ascending level order.
                ' rowTotal is never below 1.
                For rowPos As Integer = 1 To rowTotal
                    Dim rowIdx As Integer = rowIndexes(rowPos)

                    ' Runs only for the first row visited in this call. Every heading string is
                    ' filled here, before the row code uses them.
                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        ' Each statType sets its own heading texts and title, and passes its own
                        ' section-list number. Any other value leaves the headings empty and
                        ' writes none of the heading lines below.
                        Select Case statType
                            Case 1
                                headingText = StringTable.ReadString(1198656)
                                valueHeading = StringTable.ReadString(850397)
                                testHeading = StringTable.ReadString(1228313)
                                ' The alternative heading exists only for statType 1 with
                                ' Alternative 2. Everywhere else it stays empty, so the first
                                ' heading line is blank.
                                If _options.Alternative = 2 Then
                                    altHeading = StringTable.ReadString(1227939)
                                End If
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1228360), 0, _outputHandle)
                                AutoReportModule.WriteSectionList(36, 36, _lineWeight, _sectionLists)
                            Case 2
                                headingText = StringTable.ReadString(911510)
                                valueHeading = StringTable.ReadString(850397)
                                testHeading = StringTable.ReadString(1228399)
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1228446), 0, _outputHandle)
                                AutoReportModule.WriteSectionList(37, 37, _lineWeight, _sectionLists)
                            Case 3
                                headingText = StringTable.ReadString(911510)
                                valueHeading = StringTable.ReadString(834020)
                                testHeading = StringTable.ReadString(1228485)
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1228532), 0, _outputHandle)
                                AutoReportModule.WriteSectionList(38, 38, _lineWeight, _sectionLists)
                        End Select

                        Dim optionText As String = ""
                        ' An Alternative outside 0..2 gives an empty option text, but the line is
                        ' still written.
                        Select Case _options.Alternative
                            Case 0
                                optionText = StringTable.ReadString(733784)
                            Case 1
                                optionText = StringTable.ReadString(1228581)
                            Case 2
                                optionText = StringTable.ReadString(1227939)
                        End Select
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228614), 0, optionText, 0, _outputHandle, 3)

                        optionText = ""
                        ' A ScaleOption other than 0 or 1 also writes its line with empty text.
                        Select Case _options.ScaleOption
                            Case 0
                                optionText = StringTable.ReadString(1228677)
                            Case 1
                                optionText = StringTable.ReadString(1228690)
                        End Select
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(820188), 0, optionText, 0, _outputHandle, 1)

                        ' Each known TestOption writes two lines. Any other value writes neither
                        ' line.
                        Select Case _options.TestOption
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224900), 0, _outputHandle, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, StringTable.ReadString(1228251), 0, _outputHandle, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224933), 0, _outputHandle, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, StringTable.ReadString(1228711), 0, _outputHandle, 3)
                        End Select

                        optionText = ""
                        ' The confidence level is wrapped once and reused by every interval
                        ' method. Method 0 uses a different prefix from methods 1 to 5, and an
                        ' unknown method leaves the line text empty.
                        Dim levelText As String = StringTable.ReadString(37525) & _options.ConfidenceLevel.ToString() & StringTable.ReadString(37224)
                        Select Case _options.IntervalMethod
                            Case 0
                                optionText = StringTable.ReadString(1228762) & levelText & StringTable.ReadString(1228789)
                            Case 1
                                optionText = StringTable.ReadString(1228842) & levelText & StringTable.ReadString(1228855)
                            Case 2
                                optionText = StringTable.ReadString(1228842) & levelText & StringTable.ReadString(1228884)
                            Case 3
                                optionText = StringTable.ReadString(1228842) & levelText & StringTable.ReadString(1228965)
                            Case 4
                                optionText = StringTable.ReadString(1228842) & levelText & StringTable.ReadString(1229058)
                            Case 5
                                optionText = StringTable.ReadString(1228842) & levelText & StringTable.ReadString(1229159)
                        End Select
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1229218), 0, optionText, 0, _outputHandle, 1)

                        ' In mode 0, the response label is the display name of the chosen factor,
                        ' or a fixed text when ResponseIndex is 0 or less. Other modes always use
                        ' a second fixed text.
                        If mode = 0 Then
                            If _options.ResponseIndex > 0 Then
                                responseLabel = ProcDataHelpers.GetVarDisplayName(_options.FactorList(_options.ResponseIndex), _options.LabelFormat, 0)
                            Else
                                responseLabel = StringTable.ReadString(525881)
                            End If
                        Else
                            responseLabel = StringTable.ReadString(583595)
                        End If

                        ' A group heading appears only when there are several groups. It uses the
                        ' same wrapper strings as the per-group label cells written later.
                        If _options.GroupCount <= 1 Then
                            groupHeading = ""
                        Else
                            groupHeading = StringTable.ReadString(424612) & ProcDataHelpers.GetVarDisplayName(_options.FactorList(_options.GroupFactorIndex), _options.LabelFormat, 0) & StringTable.ReadString(279562)
                        End If

                        Dim estimateHeading As String = StringTable.ReadString(85551)
                        Dim errorHeading As String = StringTable.ReadString(85614)
                        Dim limitsHeading As String = StringTable.ReadString(1229287)
                        ' The three interval headings differ only in their suffix. Each statType
                        ' uses exactly one of them.
                        Dim intervalHeading1 As String = StringTable.ReadString(982811) & _options.LevelText & StringTable.ReadString(1229332)
                        Dim intervalHeading2 As String = StringTable.ReadString(982811) & _options.LevelText & StringTable.ReadString(1229351)
                        Dim intervalHeading3 As String = StringTable.ReadString(982811) & _options.LevelText & StringTable.ReadString(1225477)
                        Dim lowerHeading As String = StringTable.ReadString(1229370)
                        Dim blankHeading As String = StringTable.ReadString(294819)
                        Dim testLabel1 As String = StringTable.ReadString(1229385)
                        Dim testLabel2 As String = StringTable.ReadString(1229428)
                        Dim testLabel3 As String = StringTable.ReadString(1225547)
                        Dim zHeading As String = StringTable.ReadString(828110)
                        Dim probHeading As String = StringTable.ReadString(1219047)
                        Dim percentHeading As String = StringTable.ReadString(582292)
                        Dim countHeading As String = StringTable.ReadString(453503)

                        ' Three heading lines are written. The first is blank apart from
                        ' altHeading under statType 1. StatType 1 and 2 have eleven columns each.
                        ' StatType 3 drops a column and has ten, which matches its value rows.
                        Select Case statType
                            Case 1
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(50523), 0, altHeading, 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, _outputHandle)
                                AutoReportModule.InvokeWithArguments(groupHeading, 0, headingText, 0, testHeading, 0, StringTable.ReadString(50523), 0,
                                    intervalHeading1, 0, StringTable.ReadString(50523), 0, testLabel1, 0, StringTable.ReadString(50523), 0,
                                    limitsHeading, 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, _outputHandle)
                                AutoReportModule.InvokeWithArguments(responseLabel, 0, valueHeading, 0, blankHeading, 0, lowerHeading, 0,
                                    estimateHeading, 0, errorHeading, 0, blankHeading, 0, zHeading, 0, probHeading, 0,
                                    percentHeading, 0, countHeading, 0, _outputHandle)
                            Case 2
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, _outputHandle)
                                AutoReportModule.InvokeWithArguments(groupHeading, 0, headingText, 0, testHeading, 0, StringTable.ReadString(50523), 0,
                                    intervalHeading2, 0, StringTable.ReadString(50523), 0, testLabel2, 0, StringTable.ReadString(50523), 0,
                                    limitsHeading, 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, _outputHandle)
                                AutoReportModule.InvokeWithArguments(responseLabel, 0, valueHeading, 0, blankHeading, 0, lowerHeading, 0,
                                    estimateHeading, 0, errorHeading, 0, blankHeading, 0, zHeading, 0, probHeading, 0,
                                    percentHeading, 0, countHeading, 0, _outputHandle)
                            Case 3
                                AutoReportModule.InvokeWithArguments(StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0,
                                    StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, _outputHandle)
                                AutoReportModule.InvokeWithArguments(groupHeading, 0, testHeading, 0, StringTable.ReadString(50523), 0,
                                    intervalHeading3, 0, StringTable.ReadString(50523), 0, testLabel3, 0, StringTable.ReadString(50523), 0,
                                    limitsHeading, 0, StringTable.ReadString(50523), 0, StringTable.ReadString(50523), 0, _outputHandle)
                                AutoReportModule.InvokeWithArguments(responseLabel, 0, blankHeading, 0, lowerHeading, 0,
                                    estimateHeading, 0, errorHeading, 0, blankHeading, 0, zHeading, 0, probHeading, 0,
                                    percentHeading, 0, countHeading, 0, _outputHandle)
                        End Select
                    End If

                    ' Runs inside the row loop so that the overall row follows the headings
                    ' directly, ahead of the first group's first row.
                    If totalWritten = 0 Then
                        totalWritten = 1
                        ' The overall figures are read from the last row in _rows.
                        With _rows(_options.RowCount)
                            ' The arrays are redimensioned without Preserve, so every slot starts
                            ' empty. Slots used: 1 label, 4 estimate, 5 lower, 6 upper, 8
                            ' coefficient, 9 standard error, 11 z, 12 p, 13 percent, 17 count.
                            ReDim _rowValues(20)
                            ReDim _displayValues(20)
                            _rowValues(1) = StringTable.ReadString(1225609)
                            _displayValues(1) = StringTable.ReadString(1225632)
                            ' Raw cells come from Restraints (Value, Lower, Upper). The matching
                            ' display cells come from Members(statType).Cells(1) (Phase,
                            ' Efficiency, Loss), and both use the same estimate format.
                            _rowValues(4) = ListSamples.FormatNumberValue(.Restraints(statType).Value, _options.EstimateFormats(statType))
                            _displayValues(4) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Phase, _options.EstimateFormats(statType))
                            _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(statType).Lower, _options.EstimateFormats(statType))
                            _displayValues(5) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Efficiency, _options.EstimateFormats(statType))
                            _rowValues(6) = ListSamples.FormatNumberValue(.Restraints(statType).Upper, _options.EstimateFormats(statType))
                            _displayValues(6) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Loss, _options.EstimateFormats(statType))

                            Select Case statType
                                Case 1
                                    _rowValues(8) = ListSamples.FormatNumberValue(.Constraints(statType).Value, _options.CoefficientFormat)
                                    _displayValues(8) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Tolerance, _options.CoefficientFormat)
                                    _rowValues(9) = ListSamples.FormatNumberValue(.Constraints(statType).SE, _options.CoefficientFormat)
                                    _displayValues(9) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Frequency, _options.EstimateFormats(statType))
                                    ' -1.7E+308 serves as the missing-value marker throughout this
                                    ' method. It is both checked for and passed to the formatter.
                                    Dim zValue As Double = -1.7E+308
                                    Dim pValue As Double = -1.7E+308
                                    ' z is formed only when the standard error is positive and the
                                    ' value is present. Otherwise raw slots 11 to 13 stay empty.
                                    If .Constraints(statType).SE > 0 AndAlso .Constraints(statType).Value <> -1.7E+308 Then
                                        zValue = .Constraints(statType).Value / .Constraints(statType).SE
                                        ' Two-sided p from the standard normal. Example: a value
                                        ' of 1.96 with SE 1 gives z 1.96 and p of about 0.05.
                                        pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                        _rowValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                        _rowValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                        ' The overall row always shows a fixed 100 in the percent
                                        ' column, but only when z could be formed.
                                        _rowValues(13) = ListSamples.FormatNumberValue(100, _options.PercentFormat)
                                    End If
                                    ' The overall count is Profile(0) of the last row's Cells(0).
                                    ' The level counts use Profile(level).
                                    _rowValues(17) = ListSamples.FormatNumberValue(.Members(statType).Cells(0).Profile(0), _options.CountFormat)
                                    zValue = -1.7E+308
                                    pValue = -1.7E+308
                                    ' For statType 1, the display z and p are not computed. They
                                    ' are read from Clearance and Margin, and the check uses
                                    ' Tolerance and Frequency. When the check fails, the
                                    ' missing-value marker itself is formatted.
                                    If .Members(statType).Cells(1).Frequency > 0 AndAlso .Members(statType).Cells(1).Tolerance <> -1.7E+308 Then
                                        zValue = .Members(statType).Cells(1).Clearance
                                        pValue = .Members(statType).Cells(1).Margin
                                    End If
                                    _displayValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                    _displayValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                    _displayValues(13) = ListSamples.FormatNumberValue(100, _options.PercentFormat)
                                    ' A label cell goes in front of the overall row. In mode 0 its
                                    ' text depends on whether there is one group or several. In
                                    ' other modes it is written only for several groups.
                                    If mode = 1 And _options.GroupCount > 1 Then
                                        AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                    End If
                                    If mode = 0 Then
                                        If _options.GroupCount = 1 Then
                                            AutoReportModule.WriteCell(StringTable.ReadString(622431), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                        Else
                                            AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                        End If
                                    End If
                                    ' Raw order: label, estimate, coefficient, SE, lower, upper,
                                    ' z, p, percent, blank, count. That is eleven values, matching
                                    ' the statType 1 and 2 headings.
                                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(4), _options.ColumnAlign, _rowValues(8), _options.ColumnAlign,
                                        _rowValues(9), _options.ColumnAlign, _rowValues(5), _options.ColumnAlign, _rowValues(6), _options.ColumnAlign,
                                        _rowValues(11), _options.ColumnAlign, _rowValues(12), _options.ColumnAlign, _rowValues(13), _options.ColumnAlign,
                                        StringTable.ReadString(50523), _options.ColumnAlign, _rowValues(17), _options.ColumnAlign, _outputHandle, "", 0)
                                    ' The display row has ten values and no count. Its 100 follows
                                    ' a blank, so it falls in the column that the raw row leaves
                                    ' blank.
                                    AutoReportModule.AppendValues(_displayValues(1), 0, _displayValues(4), _options.ColumnAlign, _displayValues(8), _options.ColumnAlign,
                                        _displayValues(9), _options.ColumnAlign, _displayValues(5), _options.ColumnAlign, _displayValues(6), _options.ColumnAlign,
                                        _displayValues(11), _options.ColumnAlign, _displayValues(12), _options.ColumnAlign, StringTable.ReadString(50523), 0,
                                        _displayValues(13), _options.ColumnAlign, _outputHandle, "", 0)
                                ' StatType 2 matches statType 1 except for the display z and p.
                                ' Here they are computed from Tolerance and Frequency, and display
                                ' slots 11 to 13 are filled only when that check passes.
                                Case 2
                                    _rowValues(8) = ListSamples.FormatNumberValue(.Constraints(statType).Value, _options.CoefficientFormat)
                                    _displayValues(8) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Tolerance, _options.CoefficientFormat)
                                    _rowValues(9) = ListSamples.FormatNumberValue(.Constraints(statType).SE, _options.CoefficientFormat)
                                    _displayValues(9) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Frequency, _options.EstimateFormats(statType))
                                    Dim zValue As Double = -1.7E+308
                                    Dim pValue As Double = -1.7E+308
                                    If .Constraints(statType).SE > 0 AndAlso .Constraints(statType).Value <> -1.7E+308 Then
                                        zValue = .Constraints(statType).Value / .Constraints(statType).SE
                                        pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                        _rowValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                        _rowValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                        _rowValues(13) = ListSamples.FormatNumberValue(100, _options.PercentFormat)
                                    End If
                                    _rowValues(17) = ListSamples.FormatNumberValue(.Members(statType).Cells(0).Profile(0), _options.CountFormat)
                                    zValue = -1.7E+308
                                    pValue = -1.7E+308
                                    If .Members(statType).Cells(1).Frequency > 0 AndAlso .Members(statType).Cells(1).Tolerance <> -1.7E+308 Then
                                        ' Example: Tolerance 3 with Frequency 1.5 gives z 2 and a
                                        ' two-sided p of about 0.046.
                                        zValue = .Members(statType).Cells(1).Tolerance / .Members(statType).Cells(1).Frequency
                                        pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                        _displayValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                        _displayValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                        _displayValues(13) = ListSamples.FormatNumberValue(100, _options.PercentFormat)
                                    End If
                                    If mode = 1 And _options.GroupCount > 1 Then
                                        AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                    End If
                                    If mode = 0 Then
                                        If _options.GroupCount = 1 Then
                                            AutoReportModule.WriteCell(StringTable.ReadString(622431), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                        Else
                                            AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                        End If
                                    End If
                                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(4), _options.ColumnAlign, _rowValues(8), _options.ColumnAlign,
                                        _rowValues(9), _options.ColumnAlign, _rowValues(5), _options.ColumnAlign, _rowValues(6), _options.ColumnAlign,
                                        _rowValues(11), _options.ColumnAlign, _rowValues(12), _options.ColumnAlign, _rowValues(13), _options.ColumnAlign,
                                        StringTable.ReadString(50523), _options.ColumnAlign, _rowValues(17), _options.ColumnAlign, _outputHandle, "", 0)
                                    AutoReportModule.AppendValues(_displayValues(1), 0, _displayValues(4), _options.ColumnAlign, _displayValues(8), _options.ColumnAlign,
                                        _displayValues(9), _options.ColumnAlign, _displayValues(5), _options.ColumnAlign, _displayValues(6), _options.ColumnAlign,
                                        _displayValues(11), _options.ColumnAlign, _displayValues(12), _options.ColumnAlign, StringTable.ReadString(50523), 0,
                                        _displayValues(13), _options.ColumnAlign, _outputHandle, "", 0)
                                ' StatType 3 has no coefficient column. Its standard error and z
                                ' come from Restraints instead of Constraints, and its display z
                                ' uses Phase over Frequency.
                                Case 3
                                    Dim zValue As Double = -1.7E+308
                                    Dim pValue As Double = -1.7E+308
                                    _rowValues(9) = ListSamples.FormatNumberValue(.Restraints(statType).SE, _options.EstimateFormats(statType))
                                    _displayValues(9) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Frequency, _options.EstimateFormats(statType))
                                    If .Restraints(statType).SE > 0 AndAlso .Restraints(statType).Value <> -1.7E+308 Then
                                        zValue = .Restraints(statType).Value / .Restraints(statType).SE
                                        pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                        _rowValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                        _rowValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                        _rowValues(13) = ListSamples.FormatNumberValue(100, _options.PercentFormat)
                                    End If
                                    _rowValues(17) = ListSamples.FormatNumberValue(.Members(statType).Cells(0).Profile(0), _options.CountFormat)
                                    zValue = -1.7E+308
                                    pValue = -1.7E+308
                                    If .Members(statType).Cells(1).Frequency > 0 AndAlso .Members(statType).Cells(1).Phase <> -1.7E+308 Then
                                        zValue = .Members(statType).Cells(1).Phase / .Members(statType).Cells(1).Frequency
                                        pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                        _displayValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                        _displayValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                        _displayValues(13) = ListSamples.FormatNumberValue(100, _options.PercentFormat)
                                    End If
                                    If mode = 1 And _options.GroupCount > 1 Then
                                        AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                    End If
                                    If mode = 0 Then
                                        If _options.GroupCount = 1 Then
                                            AutoReportModule.WriteCell(StringTable.ReadString(622431), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                        Else
                                            AutoReportModule.WriteCell(StringTable.ReadString(1217920), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                                        End If
                                    End If
                                    ' Ten raw values: label, estimate, SE, lower, upper, z, p,
                                    ' percent, blank, count. This matches the ten-column statType
                                    ' 3 headings.
                                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(4), _options.ColumnAlign, _rowValues(9), _options.ColumnAlign,
                                        _rowValues(5), _options.ColumnAlign, _rowValues(6), _options.ColumnAlign, _rowValues(11), _options.ColumnAlign,
                                        _rowValues(12), _options.ColumnAlign, _rowValues(13), _options.ColumnAlign,
                                        StringTable.ReadString(50523), _options.ColumnAlign, _rowValues(17), _options.ColumnAlign, _outputHandle, "", 0)
                                    AutoReportModule.AppendValues(_displayValues(1), 0, _displayValues(4), _options.ColumnAlign, _displayValues(9), _options.ColumnAlign,
                                        _displayValues(5), _options.ColumnAlign, _displayValues(6), _options.ColumnAlign, _displayValues(11), _options.ColumnAlign,
                                        _displayValues(12), _options.ColumnAlign, StringTable.ReadString(50523), _options.ColumnAlign,
                                        _displayValues(13), _options.ColumnAlign, _outputHandle, "", 0)
                            End Select
                        End With
                        ' With a single group in mode 0, one more cell follows the overall row,
                        ' before the group rows.
                        If _options.GroupCount = 1 AndAlso mode = 0 Then
                            AutoReportModule.WriteCell(StringTable.ReadString(1225594), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                        End If
                    End If

                    ' Cleared for every row, so no value from the previous row carries over. Slots
                    ' that this row does not set are passed as empty.
                    ReDim _rowValues(20)
                    ReDim _displayValues(20)
                    With _rows(rowIdx)
                        ' Level rows always pass this test because they were selected by Revision.
                        ' The group row at position 1 is printed only if its own Revision equals
                        ' groupIndex.
                        If groupIndex = .Revision Then
                            ' Writes the group name between the same wrappers as groupHeading.
                            ' This happens once per group and only when there are several groups.
                            If _groupLabelWritten = 0 And _options.GroupCount > 1 Then
                                _groupLabelWritten = 1
                                AutoReportModule.WriteCell(StringTable.ReadString(424612) & _options.GroupNames(groupIndex) & StringTable.ReadString(279562), 0, _outputHandle, 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If

                            ' This label is overwritten by the next If, and flaggedCount can be
                            ' raised in both blocks. The footer only tests flaggedCount against
                            ' zero.
                            If .Slots = 0 Then
                                _rowValues(1) = .Description
                            Else
                                _rowValues(1) = .Description & StringTable.ReadString(195739)
                                flaggedCount = flaggedCount + 1
                            End If
                            ' This decides the final label. The description gets the marker suffix
                            ' when Slots is non-zero or when IntervalMethod is 5, so with method 5
                            ' every printed row is marked.
                            If Not (.Slots = 0) Or _options.IntervalMethod = 5 Then
                                _rowValues(1) = .Description & StringTable.ReadString(195739)
                                flaggedCount = flaggedCount + 1
                            Else
                                _rowValues(1) = .Description
                            End If

                            ' Only rows with Order 0 get estimates, limits, the column 7 value and
                            ' the percent. Other rows show a fixed text in the estimate column and
                            ' count toward the skipped-row footnote.
                            If .Order = 0 Then
                                _rowValues(4) = ListSamples.FormatNumberValue(.Restraints(statType).Value, _options.EstimateFormats(statType))
                                _displayValues(4) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Phase, _options.EstimateFormats(statType))
                                Select Case statType
                                    Case 1
                                        _rowValues(8) = ListSamples.FormatNumberValue(.Constraints(statType).Value, _options.CoefficientFormat)
                                        _displayValues(8) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Tolerance, _options.CoefficientFormat)
                                        _rowValues(9) = ListSamples.FormatNumberValue(.Constraints(statType).SE, _options.CoefficientFormat)
                                        _displayValues(9) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Frequency, _options.EstimateFormats(statType))
                                    Case 2
                                        _rowValues(8) = ListSamples.FormatNumberValue(.Constraints(statType).Value, _options.CoefficientFormat)
                                        _displayValues(8) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Tolerance, _options.CoefficientFormat)
                                        _rowValues(9) = ListSamples.FormatNumberValue(.Constraints(statType).SE, _options.CoefficientFormat)
                                        _displayValues(9) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Frequency, _options.EstimateFormats(statType))
                                    Case 3
                                        _rowValues(9) = ListSamples.FormatNumberValue(.Restraints(statType).SE, _options.EstimateFormats(statType))
                                        _displayValues(9) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Frequency, _options.EstimateFormats(statType))
                                End Select
                                _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(statType).Lower, _options.EstimateFormats(statType))
                                _displayValues(5) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Efficiency, _options.EstimateFormats(statType))
                                _rowValues(6) = ListSamples.FormatNumberValue(.Restraints(statType).Upper, _options.EstimateFormats(statType))
                                _displayValues(6) = ListSamples.FormatNumberValue(.Members(statType).Cells(1).Loss, _options.EstimateFormats(statType))
                                ' Column 7 holds the row's Pressures value for this statType, in
                                ' the percent format. The same source feeds countSum in the
                                ' pre-pass.
                                _rowValues(7) = ListSamples.FormatNumberValue(.Pressures(statType), _options.PercentFormat)

                                Dim summaryIndex As Integer = _options.LevelCount + 1
                                If _options.GroupCount > 1 Then
                                    summaryIndex = summaryIndex + _options.GroupCount
                                End If
                                Dim percentValue As Double
                                ' Only level rows have a share. Example: Samples(rowIdx) 25 on a
                                ' base Samples(0) of 200 gives 12.5. The group row and other rows
                                ' get the missing-value marker.
                                If rowIdx <= _options.LevelCount Then
                                    percentValue = _rows(summaryIndex).Members(statType).Cells(1).Samples(rowIdx)
                                    If _rows(summaryIndex).Members(statType).Cells(1).Samples(0) > 0 And Not (percentValue = -1.7E+308) Then
                                        percentValue = 100 * percentValue / _rows(summaryIndex).Members(statType).Cells(1).Samples(0)
                                        ' Adds to the same percentSum that the pre-pass filled.
                                        ' Rows printed later in the group therefore read a larger
                                        ' total at the Index 1 branch.
                                        percentSum += percentValue
                                    End If
                                Else
                                    percentValue = -1.7E+308
                                End If
                                _rowValues(16) = ListSamples.FormatNumberValue(percentValue, _options.PercentFormat)
                            Else
                                _rowValues(4) = StringTable.ReadString(1229510)
                                _options.SkippedCount = _options.SkippedCount + 1
                            End If

                            ' The raw z and p do not depend on Order, so rows that took the
                            ' fixed-text branch still show them when SE and Value allow it.
                            Dim zValue As Double = -1.7E+308
                            Dim pValue As Double = -1.7E+308
                            ' StatType 1 and 2 test Constraints, and statType 3 tests Restraints,
                            ' in line with the columns each type prints.
                            Select Case statType
                                Case 1, 2
                                    If .Constraints(statType).SE > 0 Then
                                        If .Constraints(statType).Value <> -1.7E+308 Then
                                            zValue = .Constraints(statType).Value / .Constraints(statType).SE
                                            pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                            _rowValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                            _rowValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                        End If
                                    End If
                                Case 3
                                    If .Restraints(statType).SE > 0 AndAlso .Restraints(statType).Value <> -1.7E+308 Then
                                        zValue = .Restraints(statType).Value / .Restraints(statType).SE
                                        pValue = 2 * DistributionFunctions.NormalCdf(-Math.Abs(zValue))
                                        _rowValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                                        _rowValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)
                                    End If
                            End Select
                            zValue = -1.7E+308
                            pValue = -1.7E+308
                            ' The display z and p for every statType are read from the stored
                            ' Clearance and Margin. When the check fails, the marker is formatted.
                            If .Members(statType).Cells(1).Frequency > 0 AndAlso .Members(statType).Cells(1).Tolerance <> -1.7E+308 Then
                                zValue = .Members(statType).Cells(1).Clearance
                                pValue = .Members(statType).Cells(1).Margin
                            End If
                            _displayValues(11) = ListSamples.FormatNumberValue(zValue, _options.ZFormat)
                            _displayValues(12) = ListSamples.FormatNumberValue(pValue, _options.ProbFormat)

                            ' A row with Index 1 becomes the totals line. Its label is replaced,
                            ' column 7 shows countSum, and the raw percent is cleared while the
                            ' display percent shows percentSum. The count shows profileSum, or the
                            ' overall Profile(0) when this is the last row.
                            If .Index = 1 Then
                                _rowValues(1) = StringTable.ReadString(1225609)
                                _displayValues(1) = StringTable.ReadString(1225632)
                                _rowValues(2) = ""
                                _rowValues(3) = ""
                                _rowValues(7) = ListSamples.FormatNumberValue(countSum, _options.PercentFormat)
                                _displayValues(7) = ""
                                _rowValues(16) = ""
                                _displayValues(16) = ListSamples.FormatNumberValue(percentSum, _options.PercentFormat)
                                If rowIdx < _options.RowCount Then
                                    _rowValues(17) = ListSamples.FormatNumberValue(profileSum, _options.CountFormat)
                                Else
                                    _rowValues(17) = ListSamples.FormatNumberValue(_rows(_options.RowCount).Members(statType).Cells(0).Profile(0), _options.CountFormat)
                                End If
                            Else
                                ' Every other row takes its count from the last row's Profile
                                ' entry at its own index.
                                _rowValues(17) = ListSamples.FormatNumberValue(_rows(_options.RowCount).Members(statType).Cells(0).Profile(rowIdx), _options.CountFormat)
                            End If

                            Select Case statType
                                Case 1
                                    ' Mode 0 prints every raw row. Other modes print only rows
                                    ' beyond LevelCount, such as group rows.
                                    If mode = 0 Or rowIdx > _options.LevelCount Then
                                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(4), _options.ColumnAlign, _rowValues(8), _options.ColumnAlign,
                                            _rowValues(9), _options.ColumnAlign, _rowValues(5), _options.ColumnAlign, _rowValues(6), _options.ColumnAlign,
                                            _rowValues(11), _options.ColumnAlign, _rowValues(12), _options.ColumnAlign, _rowValues(7), _options.ColumnAlign,
                                            _rowValues(16), _options.ColumnAlign, _rowValues(17), _options.ColumnAlign, _outputHandle, "", 0)
                                    End If
                                    ' A display row is written only for the totals line. In mode 0
                                    ' it is followed by an extra row.
                                    If .Index = 1 Then
                                        ' Ten display values: label, estimate, coefficient, SE,
                                        ' lower, upper, z, p, column 7, percent. The count column
                                        ' is omitted.
                                        AutoReportModule.AppendValues(_displayValues(1), 0, _displayValues(4), _options.ColumnAlign, _displayValues(8), _options.ColumnAlign,
                                            _displayValues(9), _options.ColumnAlign, _displayValues(5), _options.ColumnAlign, _displayValues(6), _options.ColumnAlign,
                                            _displayValues(11), _options.ColumnAlign, _displayValues(12), _options.ColumnAlign, _displayValues(7), _options.ColumnAlign,
                                            _displayValues(16), _options.ColumnAlign, _outputHandle, "", 0)
                                        If mode = 0 Then
                                            AutoReportModule.AppendRow(_outputHandle)
                                        End If
                                    End If
                                Case 2
                                    If mode = 0 Or rowIdx > _options.LevelCount Then
                                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(4), _options.ColumnAlign, _rowValues(8), _options.ColumnAlign,
                                            _rowValues(9), _options.ColumnAlign, _rowValues(5), _options.ColumnAlign, _rowValues(6), _options.ColumnAlign,
                                            _rowValues(11), _options.ColumnAlign, _rowValues(12), _options.ColumnAlign, _rowValues(7), _options.ColumnAlign,
                                            _rowValues(16), _options.ColumnAlign, _rowValues(17), _options.ColumnAlign, _outputHandle, "", 0)
                                    End If
                                    If .Index = 1 Then
                                        AutoReportModule.AppendValues(_displayValues(1), 0, _displayValues(4), _options.ColumnAlign, _displayValues(8), _options.ColumnAlign,
                                            _displayValues(9), _options.ColumnAlign, _displayValues(5), _options.ColumnAlign, _displayValues(6), _options.ColumnAlign,
                                            _displayValues(11), _options.ColumnAlign, _displayValues(12), _options.ColumnAlign, _displayValues(7), _options.ColumnAlign,
                                            _displayValues(16), _options.ColumnAlign, _outputHandle, "", 0)
                                        If mode = 0 Then
                                            AutoReportModule.AppendRow(_outputHandle)
                                        End If
                                    End If
                                Case 3
                                    If mode = 0 Or rowIdx > _options.LevelCount Then
                                        ' For statType 3 the raw row has ten values, without the
                                        ' coefficient, and the display row has nine.
                                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(4), _options.ColumnAlign, _rowValues(9), _options.ColumnAlign,
                                            _rowValues(5), _options.ColumnAlign, _rowValues(6), _options.ColumnAlign, _rowValues(11), _options.ColumnAlign,
                                            _rowValues(12), _options.ColumnAlign, _rowValues(7), _options.ColumnAlign, _rowValues(16), _options.ColumnAlign,
                                            _rowValues(17), _options.ColumnAlign, _outputHandle, "", 0)
                                    End If
                                    If .Index = 1 Then
                                        AutoReportModule.AppendValues(_displayValues(1), 0, _displayValues(4), _options.ColumnAlign, _displayValues(9), _options.ColumnAlign,
                                            _displayValues(5), _options.ColumnAlign, _displayValues(6), _options.ColumnAlign, _displayValues(11), _options.ColumnAlign,
                                            _displayValues(12), _options.ColumnAlign, _displayValues(7), _options.ColumnAlign, _displayValues(16), _options.ColumnAlign,
                                            _outputHandle, "", 0)
                                        If mode = 0 Then
                                            AutoReportModule.AppendRow(_outputHandle)
                                        End If
                                    End If
                            End Select
                        End If
                    End With
                Next rowPos
            Next groupIndex

            ' This footer line is written in every mode, even when no table rows were printed.
            AutoReportModule.AddFooterText(StringTable.ReadString(1229533), 0, _outputHandle, 1)
            If mode = 0 Then
                ' In mode 0 the note for marked rows depends on IntervalMethod. Method 0 uses a
                ' fixed text, method 1 embeds the confidence level in one text, and methods 2 to 5
                ' share a second text. An unknown method adds no note.
                If flaggedCount > 0 Then
                    Select Case _options.IntervalMethod
                        Case 0
                            AutoReportModule.AddFooterText(StringTable.ReadString(1229875), 0, _outputHandle, 1)
                        Case 1
                            AutoReportModule.AddFooterText(StringTable.ReadString(1230009) & _options.ConfidenceLevel.ToString() & StringTable.ReadString(1230128), 0, _outputHandle, 1)
                        Case 2, 3, 4
                            AutoReportModule.AddFooterText(StringTable.ReadString(1230009) & _options.ConfidenceLevel.ToString() & StringTable.ReadString(1230191), 0, _outputHandle, 1)
                        Case 5
                            AutoReportModule.AddFooterText(StringTable.ReadString(1230009) & _options.ConfidenceLevel.ToString() & StringTable.ReadString(1230191), 0, _outputHandle, 1)
                    End Select
                End If
                ' Added when any row took the fixed-text branch because its Order was non-zero.
                If _options.SkippedCount <> 0 Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1230220), 0, _outputHandle, 1)
                End If
            End If
            ' Applied after all headings, rows and footers are written, so the layout covers the
            ' whole block. The numeric arguments are passed exactly as they appear here.
            AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
