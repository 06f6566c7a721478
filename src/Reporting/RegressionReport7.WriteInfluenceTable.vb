' Writes one per-row table for a regression into the report, with its columns, header section and
' marking thresholds chosen by _displayMode (1 to 14). First it registers the mode's section list,
' sets _linReg.ResidFlag and sets the extra row count of the current sheet format, and it abandons
' the table when that count exceeds GlobalSettings.DefaultRowHeight. It then walks each used data
' row, or each X value in modes 13 and 14. For each one it loads the inputs, lets
' RegressionReport3.ComputeInfluenceDiagnostics fill _currentRow, filters the row, then formats
' and appends its fields through AutoReportModule. The header is written just before the first
' printed row, and notes, column spacing and the keep-together layout follow the loop.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport7

    Private Sub WriteInfluenceTable()


        ' Source row number for the current loop index, taken from _linReg.RowUsed. The loop
        ' counts only the rows used in the fit, while R1 addresses the data that is read.
        Dim R1 As Integer

        '     ENTRY LSGRPRES
        '  ******************************************************************



        '     EACH COLUMN IS FOR A DIFFERENT VARIABLE
        '
        _factorCount = _linReg.NRowsUsed
        ' Each mode registers one section list, passing the same number twice, and sets ResidFlag.
        ' It sizes ExtraRows as a fixed margin, plus one row per printed item, plus Notes times a
        ' per-mode multiplier. Example for mode 1 with 40 used rows and Notes = 1: 5 + 40 + 1 * 3
        ' = 48. A mode outside 1 to 14 changes none of these and leaves ExtraRows as it was.
        Select Case _displayMode
            Case 1
                '               RESIDUAL PLOT (During to current case 1)
                '
                Call AutoReportModule.WriteSectionList(18, 18, _sectionCount, _sectionLists)
                ' The section list and ResidFlag are set before the room check below, so both stay
                ' in effect on _linReg and the report even when the method then returns without
                ' printing.
                _linReg.ResidFlag = 1

                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 3

            Case 2
                '               RESIDUAL SORT PLOT
                '
                Call AutoReportModule.WriteSectionList(19, 19, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 2
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 3

            Case 3
                '               SORTED Y
                '
                Call AutoReportModule.WriteSectionList(17, 17, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 3
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 3

            Case 4
                '               SORTED X
                '
                Call AutoReportModule.WriteSectionList(15, 15, _sectionCount, _sectionLists)
                GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _linReg.NRowsUsed + _linReg.Notes * 9
                _linReg.ResidFlag = 4

            Case 5
                '               STANDARDIZED RESIDUAL PLOT (During to current case 5)
                '
                Call AutoReportModule.WriteSectionList(20, 20, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 5

                GlobalSettings.CurrentSheetFormat.ExtraRows = 3 + _linReg.NRowsUsed + _linReg.Notes * 7

            Case 6
                '               REGRESSION STATISTICS
                '
                Call AutoReportModule.WriteSectionList(11, 11, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 0
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 6

            Case 7
                '               REGRESSION DIAGNOSTICS
                '
                Call AutoReportModule.WriteSectionList(12, 12, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 0
                GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _linReg.NRowsUsed + _linReg.Notes * 12

            Case 8
                '               STUDENTIZED RESIDUAL PLOT(During to current case 8)
                '
                Call AutoReportModule.WriteSectionList(14, 14, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 0
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 6

            Case 9
                '               HALF NORMAL PLOT OF RESIDUALS
                '
                Call AutoReportModule.WriteSectionList(22, 22, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 9
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 3

            Case 10
                '               PREDICTED VALUES VS. STANDARD ERRORS
                '
                Call AutoReportModule.WriteSectionList(23, 23, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 10
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 3

            Case 11
                '               PREDICTED VALUES VS. STUDENTIZED RESIDUALS
                '
                Call AutoReportModule.WriteSectionList(23, 23, _sectionCount, _sectionLists)
                ' Mode 11 registers section list 23, the same list as mode 10, while keeping its
                ' own ResidFlag of 11.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 4
                _linReg.ResidFlag = 11

            Case 12
                '                TAKEY, SCHEFFE, ... SIMULTANEOUS CI'S
                '
                Call AutoReportModule.WriteSectionList(54, 54, _sectionCount, _sectionLists)
                ' Mode 12 uses ResidFlag 3, the same value as mode 3, while modes 6, 7, 8, 13 and
                ' 14 set it to 0.
                _linReg.ResidFlag = 3
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NRowsUsed + _linReg.Notes * 2

            Case 13
                '                SMOOTHER PLOT
                '
                Call AutoReportModule.WriteSectionList(59, 59, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 0
                ' The smoother and spline modes size the table by NXVals instead of NRowsUsed, and
                ' the next line makes the loop run over X values as well. For example, 25 X values
                ' with Notes = 0 reserve 5 + 25 = 30 rows.
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NXVals + _linReg.Notes * 3
                _factorCount = _linReg.NXVals

            Case 14
                '                SPLINE
                '
                Call AutoReportModule.WriteSectionList(60, 60, _sectionCount, _sectionLists)
                _linReg.ResidFlag = 0
                GlobalSettings.CurrentSheetFormat.ExtraRows = 5 + _linReg.NXVals + _linReg.Notes * 3
                _factorCount = _linReg.NXVals

        End Select
        ' When the reserved row count is larger than GlobalSettings.DefaultRowHeight, the method
        ' returns here. That skips the table, the notes and the layout call at the end.
        If GlobalSettings.CurrentSheetFormat.ExtraRows > GlobalSettings.DefaultRowHeight Then Return 'not enough room
        ' PassCount counts the rows actually printed. While it is zero the header has not been
        ' written yet, which each output branch tests before its first row.
        PassCount = 0 'no information to output yet
        ' With no rows (or no X values in modes 13 and 14), the method returns here. As with the
        ' room check, this skips the notes, spacing and layout calls after the loop.
        If _factorCount = 0 Then Return
        ' _rowIndex is a field, so its last value remains on the instance after the loop. Every
        ' 100th pass calls ChartHelpers.PollForCancel, so a 250-row table polls at rows 100 and
        ' 200.
        For _rowIndex = 1 To _factorCount

            '     Update status every 100 iterations
            '
            If _rowIndex Mod 100 = 0 Then Call ChartHelpers.PollForCancel()


            '        Set up data
            '
            Select Case _displayMode
                ' The X value comes straight from XVals, and IntervalSpread is set to -1.7E+308,
                ' the marker the code throughout treats as "no value". The output filter of modes
                ' 13 and 14 accepts that marker, so every X value is printed even when AllRows is
                ' not 1.
                Case 13, 14
                    _currentRow.IntervalScale = _linReg.XVals(_rowIndex)
                    _currentRow.IntervalSpread = -1.7E+308
                    RegressionReport3.ComputeInfluenceDiagnostics(_linReg, _currentRow)
                Case 15
                    _currentRow.IntervalScale = _linReg.XVals(_rowIndex)

                Case Else
                    ' The index is translated to the source row before reading, so the diagnostics
                    ' belong to the same row number that Results(1) later prints from
                    ' RowUsed(_rowIndex).
                    R1 = _linReg.RowUsed(_rowIndex)
                    ' Reads row R1 through the X, Y and F variable indexes and Wv into the
                    ' interval fields of _currentRow and into _yValues. These fields, not locals,
                    ' carry the row into ComputeInfluenceDiagnostics on the next call.
                    RegressionReport3.ReadRegressionInputs(R1, _linReg.VariableCount, _linReg.ValueDescriptors, _dataCells, _
                                  _linReg.XVariableIndex, _linReg.YVariableIndex, _linReg.FVariableIndex, _linReg.Wv, _
                                  _currentRow.IntervalScale, _currentRow.IntervalSpread, _currentRow.IntervalStdError, _currentRow.IntervalRatio, _yValues)
                    ' Diagnostics are computed only after the read, since they are given the same
                    ' _currentRow the read just filled. The output code below reads only
                    ' _currentRow and _linReg.
                    RegressionReport3.ComputeInfluenceDiagnostics(_linReg, _currentRow)
            End Select

            '          Print one row of output
            '
            ReDim Results(8)
            ' The ReDim above gives each row a fresh nine-slot array whose entries start at their
            ' default. A column a mode leaves unset therefore prints empty instead of repeating
            ' the previous row's text. Examples are Results(7) in mode 3, Results(7) in mode 5
            ' without an intercept, and Results(6) and Results(7) in mode 12. ValAbs holds the
            ' magnitude fed to each bar gauge.
            Dim ValAbs As Double
            Select Case _displayMode

                ' The filter reads "print when AllRows is 1 or IntervalSpread holds the -1.7E+308
                ' marker". When AllRows is not 1, only marker rows reach the table in modes 1, 2,
                ' 3 and 9 to 14. The header is written only at the first printed row, so a table
                ' whose rows are all filtered out gets no header.
                Case 1
                    '               RESIDUAL PLOT (During to current case 1)
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)

                    '               START OF PLOT OPERATIONS
                    '
                    PassCount = PassCount + 1
                    ' Results(1) is the source row number. Columns 2 to 7 are the X value,
                    ' IntervalSpread, CenterStdError and the three CenterUpperLimitType fields,
                    ' each formatted with the X, Y or standard-error format of _linReg.
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.CenterUpperLimitType.StdError, _linReg.FormatStandardError)
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.CenterUpperLimitType.Lower, _linReg.FormatY)
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.CenterUpperLimitType.Upper, _linReg.FormatY)
                    ' AppendValues takes each column followed by its own flag (DoubleFlag for all
                    ' seven here), then the report state. Modes 6, 7 and 8 instead pass 0 for
                    ' columns 2 and 3 and append an eighth column.
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)

                    '                (End of current case 1)

                Case 2
                    '               RESIDUAL SORT PLOT
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    ' Mode 2 prints the same columns as mode 1 but reads them from
                    ' CenterLowerLimitType in place of CenterUpperLimitType.
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.CenterLowerLimitType.StdError, _linReg.FormatStandardError)
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.CenterLowerLimitType.Lower, _linReg.FormatY)
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.CenterLowerLimitType.Upper, _linReg.FormatY)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 2

                Case 3
                    '               SORTED Y
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.IntervalMean, _linReg.FmtRes)
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.IntervalEstimate, _linReg.FormatStandardDeviation)
                    ' Column 7 is |IntervalMean / IntervalSpread| * 100. It is computed only when
                    ' |IntervalSpread| exceeds GlobalSettings.ChartScale and neither value is the
                    ' marker, which keeps marker values out of the division. Example: IntervalMean
                    ' 2 and IntervalSpread 50 give 4. Otherwise column 7 stays empty.
                    If System.Math.Abs(_currentRow.IntervalSpread) > GlobalSettings.ChartScale And _currentRow.IntervalSpread <> -1.7E+308 And _currentRow.IntervalMean <> -1.7E+308 Then
                        Results(7) = ListSamples.FormatNumberValue(System.Math.Abs(_currentRow.IntervalMean / _currentRow.IntervalSpread) * 100, _linReg.FormatProbability) 'not the residual
                    End If
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 3

                Case 4
                    '               SORTED X
                    '
                    If Not (_linReg.AllRows = 1 Or Math.Abs(_currentRow.IntervalCount) > 2.0# And _currentRow.IntervalCount <> -1.7E+308) Then Continue For
                    ' In modes 4 to 8 the filter above groups as AllRows = 1 Or (|IntervalCount| >
                    ' 2 And IntervalCount is not the marker), because Visual Basic evaluates And
                    ' before Or. When AllRows is not 1, only rows with |IntervalCount| above 2,
                    ' such as 2.3 or -2.6, are printed.
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalMean, _linReg.FmtRes)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.IntervalCount, _linReg.FormatStandardDeviation)
                    ' A flagged value gets string-table entry 975553 placed in front of its
                    ' formatted text, and every first-level mark in this method uses that prefix.
                    ' The marker value is excluded from each test, so it is never marked.
                    If System.Math.Abs(_currentRow.IntervalCount) > 2.0# And _currentRow.IntervalCount <> -1.7E+308 Then
                        Results(4) = StringTable.ReadString(975553) & Results(4)
                    End If
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.IntervalLevel, _linReg.FormatStandardDeviation)
                    If _linReg.SampleCount > 1.0# Then
                        ' The IntervalLevel cutoff is 4 / SampleCount, checked only when
                        ' SampleCount exceeds 1, so with SampleCount 40 a magnitude above 0.1 is
                        ' marked. This test excludes the marker with > -1.7E+308 rather than <>,
                        ' which rejects the marker just the same.
                        If Math.Abs(_currentRow.IntervalLevel) > 4.0# / _linReg.SampleCount And _currentRow.IntervalLevel > -1.7E+308 Then
                            Results(5) = StringTable.ReadString(975553) & Results(5)
                        End If
                    End If
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.LowerBound, _linReg.FormatStandardDeviation)
                    ' LowerBound in column 6 is marked when its magnitude exceeds 1. Column 7,
                    ' PredictedStdError, is never marked.
                    If System.Math.Abs(_currentRow.LowerBound) > 1.0# And _currentRow.LowerBound <> -1.7E+308 Then
                        Results(6) = StringTable.ReadString(975553) & Results(6)
                    End If
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.PredictedStdError, _linReg.FormatStandardError)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 4

                Case 5
                    '               STANDARDIZED RESIDUAL PLOT (During to current case 5)
                    '
                    If Not (_linReg.AllRows = 1 Or Math.Abs(_currentRow.IntervalCount) > 2.0# And _currentRow.IntervalCount <> -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    ' Mode 5's columns are IntervalCount, CenterValue, LowerBound and UpperBound,
                    ' then one or two IntervalValues entries. All are formatted first and marked
                    ' afterwards, so each prefix lands in front of the finished text.
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalCount, _linReg.FormatStandardDeviation)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.CenterValue, _linReg.FormatStandardDeviation)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.LowerBound, _linReg.FormatStandardDeviation)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.UpperBound, _linReg.FormatStandardDeviation)
                    If _currentRow.IntervalCount <> -1.7E+308 Then
                        If System.Math.Abs(_currentRow.IntervalCount) > 2.0# Then Results(2) = StringTable.ReadString(975553) & Results(2)
                    End If
                    If _currentRow.CenterValue <> -1.7E+308 Then
                        ' For N below 30 a DFFITS value is marked above 1. From N = 30 on, the
                        ' limit is 2 * Sqrt(1 / N), for example 0.2 at N = 100. DFBETAS use the
                        ' same rule below and in mode 7.
                        If _linReg.SampleCount < 30.0# Then
                            If System.Math.Abs(_currentRow.CenterValue) > 1.0# Then Results(3) = StringTable.ReadString(975553) & Results(3)
                        Else
                            If System.Math.Abs(_currentRow.CenterValue) > 2.0# * Math.Sqrt(1.0# / _linReg.SampleCount) Then Results(3) = StringTable.ReadString(975553) & Results(3)
                        End If
                    End If
                    If _currentRow.LowerBound <> -1.7E+308 Then
                        ' LowerBound above 0.5 gets the 975553 prefix, and above 1 it also gets
                        ' entry 195739 in front of that. So 0.7 carries one prefix, while 1.4
                        ' carries both with 195739 first. Modes 7 and 8 repeat the same two-step
                        ' marking.
                        If System.Math.Abs(_currentRow.LowerBound) > 0.5 Then Results(4) = StringTable.ReadString(975553) & Results(4)
                        If System.Math.Abs(_currentRow.LowerBound) > 1.0# Then Results(4) = StringTable.ReadString(195739) & Results(4)
                    End If
                    If _currentRow.UpperBound <> -1.7E+308 Then
                        ' The UpperBound cutoff is 1 + 3 / SampleCount * (1 + (1 - NoIntercept)).
                        ' With an intercept (NoIntercept = 0) it becomes 1 + 6 / N, for example
                        ' 1.1 at N = 60. With NoIntercept = 1 it becomes 1 + 3 / N, which is 1.05
                        ' at N = 60.
                        If System.Math.Abs(_currentRow.UpperBound) > 1.0# + 3.0# / _linReg.SampleCount * (1 + (1.0# - _linReg.NoIntercept)) Then Results(5) = StringTable.ReadString(975553) & Results(5)
                    End If
                    ' With an intercept, IntervalValues(0) and IntervalValues(1) are printed in
                    ' columns 6 and 7. Without one, only IntervalValues(1) is printed, moved to
                    ' column 6, and column 7 stays empty. Both use the N-dependent cutoff.
                    If _linReg.NoIntercept = 0 Then
                        Results(6) = ListSamples.FormatNumberValue(_currentRow.IntervalValues(0), _linReg.FormatStandardDeviation)
                        Results(7) = ListSamples.FormatNumberValue(_currentRow.IntervalValues(1), _linReg.FormatStandardDeviation)
                        If _currentRow.IntervalValues(0) <> -1.7E+308 Then
                            If _linReg.SampleCount < 30.0# Then
                                If System.Math.Abs(_currentRow.IntervalValues(0)) > 1.0# Then Results(6) = StringTable.ReadString(975553) & Results(6)
                            Else
                                If System.Math.Abs(_currentRow.IntervalValues(0)) > 2.0# * Math.Sqrt(1.0# / _linReg.SampleCount) Then Results(6) = StringTable.ReadString(975553) & Results(6)
                            End If
                        End If
                        If _currentRow.IntervalValues(1) <> -1.7E+308 Then
                            If _linReg.SampleCount < 30.0# Then
                                If System.Math.Abs(_currentRow.IntervalValues(1)) > 1.0# Then Results(7) = StringTable.ReadString(975553) & Results(7)
                            Else
                                If System.Math.Abs(_currentRow.IntervalValues(1)) > 2.0# * Math.Sqrt(1.0# / _linReg.SampleCount) Then Results(7) = StringTable.ReadString(975553) & Results(7)
                            End If
                        End If
                    Else
                        Results(6) = ListSamples.FormatNumberValue(_currentRow.IntervalValues(1), _linReg.FormatStandardDeviation)
                        If _currentRow.IntervalValues(1) <> -1.7E+308 Then
                            If _linReg.SampleCount < 30.0# Then
                                If System.Math.Abs(_currentRow.IntervalValues(1)) > 1.0# Then Results(6) = StringTable.ReadString(975553) & Results(6)
                            Else
                                If System.Math.Abs(_currentRow.IntervalValues(1)) > 2.0# * Math.Sqrt(1.0# / _linReg.SampleCount) Then Results(6) = StringTable.ReadString(975553) & Results(6)
                            End If
                        End If
                    End If
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 5

                Case 6
                    '               REGRESSION STATISTICS
                    '
                    If Not (_linReg.AllRows = 1 Or Math.Abs(_currentRow.IntervalCount) > 2.0# And _currentRow.IntervalCount <> -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalMean, _linReg.FmtRes)

                    ' Each bar gauge is built from a value's magnitude together with a maximum
                    ' kept on _linReg (MaxResid, MaxStdResid or MaxRstudent here), with width
                    ' argument 15. Gauges go in columns 4, 6 and 8, each beside the number it
                    ' shows.
                    ValAbs = Math.Abs(_currentRow.IntervalMean)

                    Results(4) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxResid, 15)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.IntervalEstimate, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.IntervalEstimate)

                    Results(6) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxStdResid, 15)

                    Results(7) = ListSamples.FormatNumberValue(_currentRow.IntervalCount, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.IntervalCount)

                    Results(8) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxRstudent, 15)

                    ' The IntervalCount mark is added after its gauge was built from the raw
                    ' number, so marking changes only the text in column 7.
                    If _currentRow.IntervalCount <> -1.7E+308 Then
                        If System.Math.Abs(_currentRow.IntervalCount) > 2.0# Then Results(7) = StringTable.ReadString(975553) & Results(7)
                    End If
                    ' Eight columns are appended, with flag 0 instead of DoubleFlag for the X
                    ' value and the IntervalMean column.
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), 0, Results(3), 0, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, Results(8), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 6

                Case 7
                    '               REGRESSION DIAGNOSTICS
                    '
                    If Not (_linReg.AllRows = 1 Or Math.Abs(_currentRow.IntervalCount) > 2.0# And _currentRow.IntervalCount <> -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    ' Mode 7 pairs CenterValue, LowerBound and IntervalValues(1) with gauges
                    ' scaled by MaxDffits, MaxCooksD and MaxDFBeta. It marks them with the same
                    ' cutoffs as mode 5, but only once all gauges are built.
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.CenterValue, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.CenterValue)

                    Results(4) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxDffits, 15)

                    Results(5) = ListSamples.FormatNumberValue(_currentRow.LowerBound, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.LowerBound)

                    Results(6) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxCooksD, 15)

                    Results(7) = ListSamples.FormatNumberValue(_currentRow.IntervalValues(1), _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.IntervalValues(1))

                    Results(8) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxDFBeta, 15)

                    If _currentRow.CenterValue <> -1.7E+308 Then
                        If _linReg.SampleCount < 30.0# Then
                            If System.Math.Abs(_currentRow.CenterValue) > 1.0# Then Results(3) = StringTable.ReadString(975553) & Results(3)
                        Else
                            If System.Math.Abs(_currentRow.CenterValue) > 2.0# * Math.Sqrt(1.0# / _linReg.SampleCount) Then Results(3) = StringTable.ReadString(975553) & Results(3)
                        End If
                    End If
                    If _currentRow.LowerBound <> -1.7E+308 Then
                        If System.Math.Abs(_currentRow.LowerBound) > 0.5 Then Results(5) = StringTable.ReadString(975553) & Results(5)
                        If System.Math.Abs(_currentRow.LowerBound) > 1.0# Then Results(5) = StringTable.ReadString(195739) & Results(5)
                    End If
                    If _currentRow.IntervalValues(1) <> -1.7E+308 Then
                        If _linReg.SampleCount < 30.0# Then
                            If System.Math.Abs(_currentRow.IntervalValues(1)) > 1.0# Then Results(7) = StringTable.ReadString(975553) & Results(7)
                        Else
                            If System.Math.Abs(_currentRow.IntervalValues(1)) > 2.0# * Math.Sqrt(1.0# / _linReg.SampleCount) Then Results(7) = StringTable.ReadString(975553) & Results(7)
                        End If
                    End If
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), 0, Results(3), 0, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, Results(8), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 7

                Case 8
                    '               STUDENTIZED RESIDUAL PLOT(During to current case 8)
                    '
                    If Not (_linReg.AllRows = 1 Or Math.Abs(_currentRow.IntervalCount) > 2.0# And _currentRow.IntervalCount <> -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    ' Mode 8 pairs IntervalCount, LowerBound and IntervalLevel with gauges scaled
                    ' by MaxRstudent, MaxCooksD and MaxHat. LowerBound uses the two-step 0.5 and 1
                    ' marking and IntervalCount the cutoff of 2, while IntervalLevel is never
                    ' marked here.
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalCount, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.IntervalCount)

                    Results(4) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxRstudent, 15)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.LowerBound, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.LowerBound)

                    Results(6) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxCooksD, 15)
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.IntervalLevel, _linReg.FormatStandardDeviation)

                    ValAbs = Math.Abs(_currentRow.IntervalLevel)

                    Results(8) = ListSamples.BuildBarGauge(ValAbs, _linReg.MaxHat, 15)
                    If _currentRow.LowerBound <> -1.7E+308 Then
                        If System.Math.Abs(_currentRow.LowerBound) > 0.5 Then Results(5) = StringTable.ReadString(975553) & Results(5)
                        If System.Math.Abs(_currentRow.LowerBound) > 1.0# Then Results(5) = StringTable.ReadString(195739) & Results(5)
                    End If
                    If _currentRow.IntervalCount <> -1.7E+308 Then
                        If System.Math.Abs(_currentRow.IntervalCount) > 2.0# Then Results(3) = StringTable.ReadString(975553) & Results(3)
                    End If

                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), 0, Results(3), 0, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, Results(8), _linReg.DoubleFlag, _reportState, "", 0)
                Case 9
                    '               HALF NORMAL PLOT OF RESIDUALS
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    ' Mode 9 lists IntervalSpread before the X value, the reverse of mode 1,
                    ' followed by IntervalOffset in the X format.
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.IntervalOffset, _linReg.FormatX)
                    ' The difference IntervalScale - IntervalOffset is stored in
                    ' LowerLimitType.StdError of the shared _currentRow, replacing whatever it
                    ' held. If either side is the marker, the marker is stored instead, so no
                    ' difference involving -1.7E+308 is computed. Example: 10.5 and 9.25 give
                    ' 1.25.
                    If _currentRow.IntervalScale <> -1.7E+308 And _currentRow.IntervalOffset <> -1.7E+308 Then
                        _currentRow.LowerLimitType.StdError = _currentRow.IntervalScale - _currentRow.IntervalOffset
                    Else
                        _currentRow.LowerLimitType.StdError = -1.7E+308
                    End If
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.LowerLimitType.StdError, _linReg.FormatX)
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.LowerLimitType.Lower, _linReg.FormatX)
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.LowerLimitType.Upper, _linReg.FormatX)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 9

                Case 10
                    '               PREDICTED VALUES VS. STANDARD ERRORS
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.IntervalOffset, _linReg.FormatX)
                    ' Mode 10 repeats mode 9's calculation but stores the difference in
                    ' UpperLimitType.StdError and prints that type's Lower and Upper fields.
                    If _currentRow.IntervalScale <> -1.7E+308 And _currentRow.IntervalOffset <> -1.7E+308 Then
                        _currentRow.UpperLimitType.StdError = _currentRow.IntervalScale - _currentRow.IntervalOffset
                    Else
                        _currentRow.UpperLimitType.StdError = -1.7E+308
                    End If
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.UpperLimitType.StdError, _linReg.FormatX)
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.UpperLimitType.Lower, _linReg.FormatX)
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.UpperLimitType.Upper, _linReg.FormatX)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 10

                Case 11
                    '               PREDICTED VALUES VS. STUDENTIZED RESIDUALS
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    ' Mode 11 follows mode 1's layout, with the three CenterLimitType fields in
                    ' columns 5 to 7.
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.CenterLimitType.StdError, _linReg.FormatStandardError)
                    Results(6) = ListSamples.FormatNumberValue(_currentRow.CenterLimitType.Lower, _linReg.FormatY)
                    Results(7) = ListSamples.FormatNumberValue(_currentRow.CenterLimitType.Upper, _linReg.FormatY)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 11

                Case 12
                    '                TAKEY, SCHEFFE, ... SIMULTANEOUS CI'S
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = _linReg.RowUsed(_rowIndex)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.IntervalSpread, _linReg.FormatY)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.IntervalMean, _linReg.FmtRes)
                    ' Index tracks the last filled column: it starts at 5 and each optional field
                    ' takes the next slot. With WP > 0 and FP > 0, IntervalRatio lands in 6 and
                    ' IntervalStdError in 7. With only FP > 0, IntervalStdError lands in 6.
                    ' Columns 6 and 7 are always passed to AppendValues and print empty when not
                    ' filled.
                    Index = 5
                    If _linReg.WP > 0 Then Index = Index + 1 : Results(Index) = ListSamples.FormatNumberValue(_currentRow.IntervalRatio, _linReg.FmtRes)
                    If _linReg.FP > 0 Then Index = Index + 1 : Results(Index) = ListSamples.FormatNumberValue(_currentRow.IntervalStdError, _linReg.FmtRes)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, Results(6), _linReg.DoubleFlag, Results(7), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 12

                Case 13
                    '                SMOOTHER PLOT
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    '               READ IN NEXT YHAT VALUE
                    '
                    Results(1) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.CenterUpperLimitType.StdError, _linReg.FormatStandardError)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterUpperLimitType.Lower, _linReg.FormatY)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.CenterUpperLimitType.Upper, _linReg.FormatY)

                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, _reportState, "", 0)
                    'End case 13

                Case 14
                    '                SPLINE

                    '
                    '               OUTPUT SECTION
                    '
                    If Not (_linReg.AllRows = 1 Or _currentRow.IntervalSpread = -1.7E+308) Then Continue For
                    If PassCount = 0 Then Call RegressionReport3.WriteSection(1, _displayMode, _linReg, _rulers, _reportState, _sectionTitles)
                    PassCount = PassCount + 1
                    Results(1) = ListSamples.FormatNumberValue(_currentRow.IntervalScale, _linReg.FormatX)
                    Results(2) = ListSamples.FormatNumberValue(_currentRow.CenterStdError, _linReg.FormatY)
                    Results(3) = ListSamples.FormatNumberValue(_currentRow.CenterLowerLimitType.StdError, _linReg.FormatStandardError)
                    Results(4) = ListSamples.FormatNumberValue(_currentRow.CenterLowerLimitType.Lower, _linReg.FormatY)
                    Results(5) = ListSamples.FormatNumberValue(_currentRow.CenterLowerLimitType.Upper, _linReg.FormatY)
                    AutoReportModule.AppendValues(Results(1), _linReg.DoubleFlag, Results(2), _linReg.DoubleFlag, Results(3), _linReg.DoubleFlag, Results(4), _linReg.DoubleFlag, Results(5), _linReg.DoubleFlag, _reportState, "", 0)


            End Select

        Next

        ' Notes = 1 adds a detail block after the table. Modes 1 to 12 pass their own mode number,
        ' while mode 13 passes 1 and mode 14 passes 2. This runs even when PassCount is 0, as do
        ' the spacing and layout calls below.
        If _linReg.Notes = 1 Then '    "OUTPUT ON"
            Select Case _displayMode
                Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
                    '             RESIDUALS OUTPUT AVAILABLE FOR SPECIFIED CASES
                    '
                    Call RegressionReport3.ShowErrorDetails(_displayMode, _reportState)
                Case 13
                    '               PREDICTED VALUES AVAILABLE FOR SPECIFIED CASES
                    '
                    Call RegressionReport3.ShowErrorDetails(1, _reportState)
                Case 14
                    '               PREDICTED VALUES AVAILABLE FOR SPECIFIED CASES
                    '
                    Call RegressionReport3.ShowErrorDetails(2, _reportState)
            End Select
        End If


        Select Case _displayMode
            Case 6, 7, 8
                ' Modes 6, 7 and 8 are the three that append eight columns with bar gauges in
                ' Results(4), (6) and (8). For these modes only, the spacing list 3, 5, 7 goes to
                ' SetDefaultColumnSpacings before the layout call.
                Dim LW(2) As Integer
                LW(0) = 3
                LW(1) = 5
                LW(2) = 7
                AutoReportModule.SetDefaultColumnSpacings(LW, _reportState)
        End Select

        ' The layout call comes after the rows, notes and spacing, so it applies to everything
        ' appended to _reportState above. Only the two early returns before the loop skip it.
        Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        Return
    End Sub

End Class
End Namespace
