' Writes a two-group comparison report into the auto-report state held in _heVarianceType, then
' attaches up to three plot groups. Sections appear in a fixed order:
' descriptive/difference/median tables, equivalence tests for equal and then unequal variances,
' rank-sum tests, and normality and variance tests. Each section has its own nonzero flag field,
' so any mix of sections can be on or off. Every table block follows the same call order:
' FillPageTitle, a title, stacked Invoke header rows, rows built in the shared _cellValues array
' and passed to AppendValues, and ApplyKeepTogetherLayout to close the block. Each decision cell
' compares a probability with _lowerBound, or with _upperBound in the normality and variance
' tables.
Namespace Reporting
    Partial Friend NotInheritable Class BoxPlotBuilder

#Region " Two Group Report Sections "
        ''' <summary>
        ''' wmfNames is only read, and only at the end, where its three Wmf entries decide which
        ''' plot groups are appended. Callers can't assume any given table is present, because each
        ''' block depends on its own flag field.
        ''' </summary>
        Private Sub RenderWmfSections(ByRef wmfNames As RegressionModule.WmfNameType)
            ' combinedEqualProb and combinedUnequalProb hold the summary probability of the two
            ' one-sided equivalence rows. maxProb holds the larger of two one-sided rank-sum
            ' probabilities. columns carries column numbers for the justification calls.
            Dim combinedEqualProb, combinedUnequalProb, maxProb As Double
            Dim columns() As Integer

            ' The notes line is written before any flag is checked, so it appears even when every
            ' section is switched off.
            StyleMapper.AppendLine(_reportPanel.RichTextBox_Notes, _labelNames(90))
            ' Both strings embed _lowerBound as text. _dataSourceName later becomes the last
            ' header cell of the rank-sum summary table, so changing it changes that heading too.
            _dataSourceName = StringTable.ReadString(918874) & _lowerBound.ToString() & StringTable.ReadString(244240)
            _reportTitle = StringTable.ReadString(1206740) & _lowerBound.ToString() & StringTable.ReadString(37224)

            'Descriptive Statistics
            If _widthUnits <> 0 Then
                ' FillPageTitle receives a per-block figure before each table. The figure is 15
                ' here, 8 for the difference table, 10 for the equivalence and normality tables,
                ' and a computed value for the rank-sum block.
                FillPageTitle(15)
                ' The three Invoke calls stack three header lines of label/width pairs, all with
                ' width 0. Each line here has eight pairs, the same count as the data rows
                ' appended below. The header and row counts are kept equal in every table of this
                ' method.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209332), 0, StringTable.ReadString(130270), 0, "", 0, _groupOneLabel & StringTable.ReadString(29421), 0, _groupOneLabel & StringTable.ReadString(29421), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1209377), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, _heVarianceType)

                ' ReDim without Preserve throws away the previous row's strings. Index 0 stays
                ' unused and slots 1 to 6 hold this group's values. Each statistic gets the format
                ' for its kind: location values (mean, limits) use _xAxisTitle, spread values
                ' (StdDev, SE) use _headerText, and the t multiplier uses _footerText.
                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_groupOneStats.Mean, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_groupOneStats.StdDev, _headerText)
                _cellValues(3) = ListSamples.FormatNumberValue(_groupOneStats.SE, _headerText)
                _cellValues(4) = ListSamples.FormatNumberValue(_groupOneStats.LCL, _xAxisTitle)
                _cellValues(5) = ListSamples.FormatNumberValue(_groupOneStats.UCL, _xAxisTitle)
                _cellValues(6) = ListSamples.FormatNumberValue(_groupOneStats.TAlpha, _footerText)
                ' The cells go out in the order 1, 2, 3, 6, 4, 5, so the t multiplier column sits
                ' between SE and the two confidence limits. N is passed raw with _endRow as its
                ' format rather than preformatted.
                AutoReportModule.AppendValues(_leftNumberText, 0, _groupOneStats.N, _endRow, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(6), 0, _cellValues(4), 0, _cellValues(5), 0, _heVarianceType, "", 0)

                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_groupTwoStats.Mean, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_groupTwoStats.StdDev, _headerText)
                _cellValues(3) = ListSamples.FormatNumberValue(_groupTwoStats.SE, _headerText)
                _cellValues(4) = ListSamples.FormatNumberValue(_groupTwoStats.LCL, _xAxisTitle)
                _cellValues(5) = ListSamples.FormatNumberValue(_groupTwoStats.UCL, _xAxisTitle)
                _cellValues(6) = ListSamples.FormatNumberValue(_groupTwoStats.TAlpha, _footerText)
                ' The second group's row uses the same slots and order as the first, with
                ' _rightNumberText as the row label.
                AutoReportModule.AppendValues(_rightNumberText, 0, _groupTwoStats.N, _endRow, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(6), 0, _cellValues(4), 0, _cellValues(5), 0, _heVarianceType, "", 0)
                ' The same long list of layout arguments follows every table in this method. A
                ' layout change has to be repeated at each call, or the blocks will render
                ' differently.
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Difference
                FillPageTitle(8)
                ' The difference table holds one row for the equal-variance result and one for the
                ' unequal-variance result of _twoMeansTestA. Both rows use the same seven-column
                ' layout.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1399416), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, _groupOneLabel & StringTable.ReadString(29421), 0, _groupOneLabel & StringTable.ReadString(29421), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(423052), 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(834020), 0, _heVarianceType)

                ' Slot 1 is the row label. df is formatted with its own format string, and that
                ' string differs between the equal row and the unequal row.
                ReDim _cellValues(8)
                _cellValues(1) = StringTable.ReadString(837536)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.df, StringTable.ReadString(5922))
                _cellValues(3) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.Diff, _xAxisTitle)
                _cellValues(4) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.StdDev, _headerText)
                _cellValues(5) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.SE, _headerText)
                _cellValues(6) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.TAlpha, _footerText)
                _cellValues(7) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.LCL, _xAxisTitle)
                _cellValues(8) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.UCL, _xAxisTitle)
                ' Seven cells are passed: label, df, difference, SE, t multiplier, lower limit and
                ' upper limit. This matches the seven pairs in each header line above.
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _cellValues(8), 0, _heVarianceType, "", 0)

                ReDim _cellValues(8)
                _cellValues(1) = StringTable.ReadString(837569)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.df, StringTable.ReadString(560258))
                _cellValues(3) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.Diff, _xAxisTitle)
                _cellValues(4) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.StdDev, _headerText)
                _cellValues(5) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.SE, _headerText)
                _cellValues(6) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.TAlpha, _footerText)
                _cellValues(7) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.LCL, _xAxisTitle)
                _cellValues(8) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.UCL, _xAxisTitle)
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(5), 0, _cellValues(6), 0, _cellValues(7), 0, _cellValues(8), 0, _heVarianceType, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Medians
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1397655), 0, _heVarianceType)
                ' The median headers have five columns, matching the label, N and three value
                ' cells in each row below.
                AutoReportModule.Invoke("", 0, "", 0, "", 0, _groupOneLabel & StringTable.ReadString(29421), 0, _groupOneLabel & StringTable.ReadString(29421), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(11769), 0, _heVarianceType)

                ' Three slots hold the median and its lower and upper limits, all in the location
                ' format.
                ReDim _cellValues(3)
                _cellValues(1) = ListSamples.FormatNumberValue(_groupOneStats.Median, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_groupOneStats.LCLMedian, _xAxisTitle)
                _cellValues(3) = ListSamples.FormatNumberValue(_groupOneStats.UCLMedian, _xAxisTitle)
                AutoReportModule.AppendValues(_leftNumberText, 0, _groupOneStats.N, _endRow, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _heVarianceType, "", 0)

                ReDim _cellValues(3)
                _cellValues(1) = ListSamples.FormatNumberValue(_groupTwoStats.Median, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_groupTwoStats.LCLMedian, _xAxisTitle)
                _cellValues(3) = ListSamples.FormatNumberValue(_groupTwoStats.UCLMedian, _xAxisTitle)
                AutoReportModule.AppendValues(_rightNumberText, 0, _groupTwoStats.N, _endRow, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _heVarianceType, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            'Equivalence Test, Equal Variances
            If _heightUnits <> 0 Then
                ' _pageIndex and _pageTotal are set just before FillSummaryPage so that call sees
                ' this section's values. The unequal-variance section repeats this block with
                ' different values for the two fields.
                FillPageTitle(10)
                _pageIndex = 63
                _pageTotal = 73
                FillSummaryPage()

                ' The first one-sided row uses test A's Diff, SE, t value and df, and its
                ' upper-tail probability.
                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.Diff, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.SE, _xAxisTitle)
                _cellValues(3) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.TValue, _footerText)
                _cellValues(4) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.df, StringTable.ReadString(560258))
                _cellValues(5) = ListSamples.FormatNumberValue(_twoMeansTestA.Equal.TprobUpper, _yAxisTitle)
                ' A probability strictly below _lowerBound picks the 202321 entry, otherwise the
                ' 202328 entry. The rank-sum rows use less-or-equal instead. For example, with
                ' probability 0.05 and _lowerBound 0.05, this row takes 202328 but a rank-sum row
                ' would take 202321.
                _cellValues(6) = If(_twoMeansTestA.Equal.TprobUpper < _lowerBound, StringTable.ReadString(202321), StringTable.ReadString(202328))
                ' The second cell joins a fixed prefix with test A's HypoValue in general format.
                ' The bound a row tests against is printed beside its results.
                AutoReportModule.AppendValues(StringTable.ReadString(993631), 0, StringTable.ReadString(1399505) & Format(_twoMeansTestA.Equal.HypoValue), 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _heVarianceType, "", 0)

                ' The second one-sided row mirrors the first but reads test B and its lower-tail
                ' probability instead of the upper tail.
                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_twoMeansTestB.Equal.Diff, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestB.Equal.SE, _xAxisTitle)
                _cellValues(3) = ListSamples.FormatNumberValue(_twoMeansTestB.Equal.TValue, _footerText)
                _cellValues(4) = ListSamples.FormatNumberValue(_twoMeansTestB.Equal.df, StringTable.ReadString(560258))
                _cellValues(5) = ListSamples.FormatNumberValue(_twoMeansTestB.Equal.TprobLower, _yAxisTitle)
                _cellValues(6) = If(_twoMeansTestB.Equal.TprobLower < _lowerBound, StringTable.ReadString(202321), StringTable.ReadString(202328))
                AutoReportModule.AppendValues(StringTable.ReadString(993660), 0, StringTable.ReadString(1399522) & Format(_twoMeansTestB.Equal.HypoValue), 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _heVarianceType, "", 0)

                ' The summary row fills only slots 1, 2, 5 and 6. Empty strings are passed for the
                ' SE, t and df columns, so the probability and decision still line up under the
                ' one-sided rows.
                ReDim _cellValues(12)
                ' The summary probability combines test B's lower-tail and test A's upper-tail
                ' probabilities through SpecialFunctions.Add. It is judged with the same strict
                ' comparison against _lowerBound.
                combinedEqualProb = SpecialFunctions.Add(_twoMeansTestB.Equal.TprobLower, _twoMeansTestA.Equal.TprobUpper)
                ' The label joins both HypoValues around a fixed separator. For example, bounds -2
                ' and 2 give "-2", the separator text, then "2".
                _cellValues(1) = Format(_twoMeansTestA.Equal.HypoValue) & StringTable.ReadString(1399539) & Format(_twoMeansTestB.Equal.HypoValue)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestB.Equal.Diff, _xAxisTitle)
                _cellValues(5) = ListSamples.FormatNumberValue(combinedEqualProb, _yAxisTitle)
                If combinedEqualProb < _lowerBound Then
                    _cellValues(6) = StringTable.ReadString(202321)
                Else
                    _cellValues(6) = StringTable.ReadString(202328)
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(993689), 0, _cellValues(1), 0, _cellValues(2), 0, "", 0, "", 0, "", 0, _cellValues(5), 0, _cellValues(6), 0, _heVarianceType, "", 0)
                ' Justification is applied after all three rows and before the layout call. That
                ' is the order every table in this method uses.
                columns = New Integer() {5, 6, 7}
                AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _heVarianceType)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            'Equivalence Test, Unequal Variances
            If _fontSize <> 0 Then
                ' The unequal-variance section is the same three-row block as the equal one,
                ' reading the Unequal members of both tests.
                FillPageTitle(10)
                _pageIndex = 64
                _pageTotal = 23
                FillSummaryPage()

                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.Diff, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.SE, _xAxisTitle)
                _cellValues(3) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.TValue, _footerText)
                _cellValues(4) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.df, StringTable.ReadString(560258))
                _cellValues(5) = ListSamples.FormatNumberValue(_twoMeansTestA.Unequal.TprobUpper, _yAxisTitle)
                _cellValues(6) = If(_twoMeansTestA.Unequal.TprobUpper < _lowerBound, StringTable.ReadString(202321), StringTable.ReadString(202328))
                AutoReportModule.AppendValues(StringTable.ReadString(993631), 0, StringTable.ReadString(1399505) & Format(_twoMeansTestA.Unequal.HypoValue), 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _heVarianceType, "", 0)

                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_twoMeansTestB.Unequal.Diff, _xAxisTitle)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestB.Unequal.SE, _xAxisTitle)
                _cellValues(3) = ListSamples.FormatNumberValue(_twoMeansTestB.Unequal.TValue, _footerText)
                _cellValues(4) = ListSamples.FormatNumberValue(_twoMeansTestB.Unequal.df, StringTable.ReadString(560258))
                _cellValues(5) = ListSamples.FormatNumberValue(_twoMeansTestB.Unequal.TprobLower, _yAxisTitle)
                _cellValues(6) = If(_twoMeansTestB.Unequal.TprobLower < _lowerBound, StringTable.ReadString(202321), StringTable.ReadString(202328))
                AutoReportModule.AppendValues(StringTable.ReadString(993660), 0, StringTable.ReadString(1399522) & Format(_twoMeansTestB.Unequal.HypoValue), 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_twoMeansTestB.Unequal.TValue, _twoMeansTestB.Unequal.TprobLower, _scratchObjectC, _scratchObjectG, _lowerBound, _cursorIndex)

                ReDim _cellValues(6)
                ' The unequal summary combines the unequal one-sided probabilities in the same way
                ' as the equal case.
                combinedUnequalProb = SpecialFunctions.Add(_twoMeansTestB.Unequal.TprobLower, _twoMeansTestA.Unequal.TprobUpper)
                _cellValues(1) = Format(_twoMeansTestA.Unequal.HypoValue) & StringTable.ReadString(1399539) & Format(_twoMeansTestB.Unequal.HypoValue)
                _cellValues(2) = ListSamples.FormatNumberValue(_twoMeansTestB.Unequal.Diff, _xAxisTitle)
                _cellValues(5) = ListSamples.FormatNumberValue(combinedUnequalProb, _yAxisTitle)
                If combinedUnequalProb < _lowerBound Then
                    _cellValues(6) = StringTable.ReadString(202321)
                Else
                    _cellValues(6) = StringTable.ReadString(202328)
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(993689), 0, _cellValues(1), 0, _cellValues(2), 0, "", 0, "", 0, "", 0, _cellValues(5), 0, _cellValues(6), 0, _heVarianceType, "", 0)
                columns = New Integer() {5, 6, 7}
                AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Center, _heVarianceType)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            'Rank Sum Tests
            If _columnEnd <> 0 Then
                ' The figure grows with each enabled rank-sum method. With _labelWidth,
                ' _decimalDigits and _maxLength all 1 it is 23+5+4+4=36; with all three at 0 it is
                ' 23. The same three fields switch the exact, normal and continuity-corrected rows
                ' on or off below.
                FillPageTitle(23 + 5 * _labelWidth + 4 * _decimalDigits + 4 * _maxLength)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1399562), 0, _heVarianceType)
                ' The intro line is built from both HypoValues and both group labels, and is
                ' passed 3 as the last argument.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1300726) & Format(_twoMeansTestA.Equal.HypoValue) & StringTable.ReadString(1399738) & _leftNumberText & StringTable.ReadString(1210901) & _rightNumberText & StringTable.ReadString(1396133) & Format(_twoMeansTestB.Equal.HypoValue), 0, _heVarianceType, 3)

                ' The first subtable shows _mannWhitneyResult under the same label used for the
                ' first one-sided equivalence row.
                AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(993631), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(999186), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(823979), 0, StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0, _heVarianceType)
                ' There is one row per group: name, U, rank sum and Wnmean. wnsigma is repeated on
                ' both rows, and all numbers use _endRow as their format.
                AutoReportModule.AppendValues(_mannWhitneyResult.VarName(1), 0, _mannWhitneyResult.U(1), _endRow, _mannWhitneyResult.SumRanks(1), _endRow, _mannWhitneyResult.Wnmean(1), _endRow, _mannWhitneyResult.wnsigma, _endRow, _heVarianceType, "", 0)
                AutoReportModule.AppendValues(_mannWhitneyResult.VarName(2), 0, _mannWhitneyResult.U(2), _endRow, _mannWhitneyResult.SumRanks(2), _endRow, _mannWhitneyResult.Wnmean(2), _endRow, _mannWhitneyResult.wnsigma, _endRow, _heVarianceType, "", 0)
                ' The footer reports tie sets and multiplicity. NumTieSets also decides below
                ' whether exact probabilities are shown.
                AutoReportModule.AddFooterText(StringTable.ReadString(999233) & Format(_mannWhitneyResult.NumTieSets) & StringTable.ReadString(999284) & Format(_mannWhitneyResult.Multiplicity), 0, _heVarianceType, 0)
                ' The adjustment is set before the layout call. With all three method flags at 1
                ' it is 14 + 3*4 = 26. This block is marked KeepWithNext.
                _heVarianceType.AutoReport.LinesOnReportAdjustment = 14 + (_labelWidth + _decimalDigits + _maxLength) * 4
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.KeepWithNext, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                ' The second subtable repeats the first layout for _mannWhitneyAlternate.
                AutoReportModule.SetTableSubTitleIndexed(StringTable.ReadString(993660), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(999186), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(823979), 0, StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0, _heVarianceType)
                AutoReportModule.AppendValues(_mannWhitneyAlternate.VarName(1), 0, _mannWhitneyAlternate.U(1), _endRow, _mannWhitneyAlternate.SumRanks(1), _endRow, _mannWhitneyAlternate.Wnmean(1), _endRow, _mannWhitneyAlternate.wnsigma, _endRow, _heVarianceType, "", 0)
                AutoReportModule.AppendValues(_mannWhitneyAlternate.VarName(2), 0, _mannWhitneyAlternate.U(2), _endRow, _mannWhitneyAlternate.SumRanks(2), _endRow, _mannWhitneyAlternate.Wnmean(2), _endRow, _mannWhitneyAlternate.wnsigma, _endRow, _heVarianceType, "", 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(999233) & Format(_mannWhitneyAlternate.NumTieSets) & StringTable.ReadString(999284) & Format(_mannWhitneyAlternate.Multiplicity), 0, _heVarianceType, 0)

                ' The summary table is built only when at least one method flag is nonzero.
                ' Otherwise the Else branch closes the second subtable as a Default2 block and no
                ' summary follows.
                If _labelWidth + _decimalDigits + _maxLength <> 0 Then
                    ' With all flags at 1 the adjustment is 7 + 12 = 19. The second subtable is
                    ' marked KeepWithPrevious, to stay with the first.
                    _heVarianceType.AutoReport.LinesOnReportAdjustment = 7 + (_labelWidth + _decimalDigits + _maxLength) * 4
                    AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.KeepWithPrevious, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1399562), 0, _heVarianceType)
                    AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), _heVarianceType)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0, StringTable.ReadString(822485), 0, _heVarianceType)
                    AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(999348), 0, StringTable.ReadString(823047), 0, StringTable.ReadString(825938), 0, _dataSourceName, 0, _heVarianceType)

                    ' Slots 1 to 9 are fixed for the whole table: slots 1–3 are method labels, 4–6
                    ' are test labels and 7–9 are hypothesis texts. Slots 10–12 hold the
                    ' statistic, probability and decision, and are overwritten row by row.
                    ReDim _cellValues(12)
                    _cellValues(1) = StringTable.ReadString(999509)
                    _cellValues(2) = StringTable.ReadString(761121)
                    _cellValues(3) = StringTable.ReadString(999522)
                    _cellValues(4) = StringTable.ReadString(993631)
                    _cellValues(5) = StringTable.ReadString(993660)
                    _cellValues(6) = StringTable.ReadString(993689)
                    _cellValues(7) = StringTable.ReadString(1396144) & Format(_twoMeansTestA.Equal.HypoValue)
                    _cellValues(8) = StringTable.ReadString(1396159) & Format(_twoMeansTestB.Equal.HypoValue)
                    _cellValues(9) = Format(_twoMeansTestA.Equal.HypoValue) & StringTable.ReadString(1006625) & Format(_twoMeansTestB.Equal.HypoValue)

                    'Exact Test
                    If _labelWidth <> 0 Then
                        ' Exact probabilities are used only when there are no ties and both groups
                        ' have at most 20 values. For example, N of 12 and 18 with no ties shows
                        ' the exact value, while N of 12 and 21 leaves the decision blank.
                        If _mannWhitneyResult.NumTieSets = 0 And _groupOneStats.N <= 20 And _groupTwoStats.N <= 20 Then
                            _cellValues(11) = ListSamples.FormatNumberValue(_mannWhitneyResult.ExactProb.Upper, _yAxisTitle)
                            If _mannWhitneyResult.ExactProb.Upper <= _lowerBound Then
                                _cellValues(12) = StringTable.ReadString(202321)
                            Else
                                _cellValues(12) = StringTable.ReadString(202328)
                            End If
                        Else
                            _cellValues(12) = ""
                        End If
                        ' Exact rows pass an empty statistic column; only the probability and
                        ' decision are filled.
                        AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(4), 0, _cellValues(7), 0, "", 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)

                        ' The alternate result's exact row reads the lower-tail probability,
                        ' paired with the second test label and hypothesis.
                        If _mannWhitneyAlternate.NumTieSets = 0 And _groupOneStats.N <= 20 And _groupTwoStats.N <= 20 Then
                            _cellValues(11) = ListSamples.FormatNumberValue(_mannWhitneyAlternate.ExactProb.Lower, _yAxisTitle)
                            If _mannWhitneyAlternate.ExactProb.Lower <= _lowerBound Then
                                _cellValues(12) = StringTable.ReadString(202321)
                            Else
                                _cellValues(12) = StringTable.ReadString(202328)
                            End If
                        Else
                            _cellValues(11) = ""
                            _cellValues(12) = ""
                        End If
                        AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(5), 0, _cellValues(8), 0, "", 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)

                        ' The combined exact row needs both results tie-free. maxProb takes the
                        ' larger one-sided probability: for example, 0.03 and 0.08 give 0.08,
                        ' which is then compared with _lowerBound using less-or-equal.
                        If _mannWhitneyResult.NumTieSets = 0 And _mannWhitneyAlternate.NumTieSets = 0 And _groupOneStats.N <= 20 And _groupTwoStats.N <= 20 Then
                            maxProb = Math.Max(_mannWhitneyResult.ExactProb.Upper, _mannWhitneyAlternate.ExactProb.Lower)
                            _cellValues(11) = ListSamples.FormatNumberValue(maxProb, _yAxisTitle)
                            If maxProb <= _lowerBound Then
                                _cellValues(12) = StringTable.ReadString(202321)
                            Else
                                _cellValues(12) = StringTable.ReadString(202328)
                            End If
                        Else
                            _cellValues(11) = ""
                            _cellValues(12) = ""
                        End If
                        AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(6), 0, _cellValues(9), 0, "", 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)
                        ' A blank separator row is added only if another method group follows. No
                        ' row is left trailing after the last group.
                        If _decimalDigits + _maxLength <> 0 Then
                            AutoReportModule.AppendRow(_heVarianceType)
                        End If
                    End If

                    'Normal Approximation
                    If _decimalDigits <> 0 Then
                        ' The normal approximation shows z with its upper-tail probability for the
                        ' result. The alternate row uses its lower tail.
                        _cellValues(10) = ListSamples.FormatNumberValue(_mannWhitneyResult.Z, _footerText)
                        _cellValues(11) = ListSamples.FormatNumberValue(_mannWhitneyResult.ZProb.Upper, _yAxisTitle)
                        If _mannWhitneyResult.ZProb.Upper <= _lowerBound Then
                            _cellValues(12) = StringTable.ReadString(202321)
                        Else
                            _cellValues(12) = StringTable.ReadString(202328)
                        End If
                        AutoReportModule.AppendValues(_cellValues(2), 0, _cellValues(4), 0, _cellValues(7), 0, _cellValues(10), 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)

                        _cellValues(10) = ListSamples.FormatNumberValue(_mannWhitneyAlternate.Z, _footerText)
                        _cellValues(11) = ListSamples.FormatNumberValue(_mannWhitneyAlternate.ZProb.Lower, _yAxisTitle)
                        If _mannWhitneyAlternate.ZProb.Lower <= _lowerBound Then
                            _cellValues(12) = StringTable.ReadString(202321)
                        Else
                            _cellValues(12) = StringTable.ReadString(202328)
                        End If
                        AutoReportModule.AppendValues(_cellValues(2), 0, _cellValues(5), 0, _cellValues(8), 0, _cellValues(10), 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)

                        ' The combined normal row again reports the larger of the two one-sided
                        ' probabilities and leaves the z column empty.
                        maxProb = Math.Max(_mannWhitneyResult.ZProb.Upper, _mannWhitneyAlternate.ZProb.Lower)
                        _cellValues(11) = ListSamples.FormatNumberValue(maxProb, _yAxisTitle)
                        If maxProb <= _lowerBound Then
                            _cellValues(12) = StringTable.ReadString(202321)
                        Else
                            _cellValues(12) = StringTable.ReadString(202328)
                        End If
                        AutoReportModule.AppendValues(_cellValues(2), 0, _cellValues(6), 0, _cellValues(9), 0, "", 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)
                        ' A separator is added only when continuity-corrected rows follow.
                        If _maxLength <> 0 Then
                            AutoReportModule.AppendRow(_heVarianceType)
                        End If
                    End If

                    'Normal Approximation with Continuity Correction
                    If _maxLength <> 0 Then
                        ' The continuity-corrected rows read zcc and zProbcc: the Upper members
                        ' for the result and the Lower members for the alternate.
                        _cellValues(10) = ListSamples.FormatNumberValue(_mannWhitneyResult.zcc.Upper, _footerText)
                        _cellValues(11) = ListSamples.FormatNumberValue(_mannWhitneyResult.zProbcc.Upper, _yAxisTitle)
                        If _mannWhitneyResult.zProbcc.Upper <= _lowerBound Then
                            _cellValues(12) = StringTable.ReadString(202321)
                        Else
                            _cellValues(12) = StringTable.ReadString(202328)
                        End If
                        AutoReportModule.AppendValues(_cellValues(3), 0, _cellValues(4), 0, _cellValues(7), 0, _cellValues(10), 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)

                        _cellValues(10) = ListSamples.FormatNumberValue(_mannWhitneyAlternate.zcc.Lower, _footerText)
                        _cellValues(11) = ListSamples.FormatNumberValue(_mannWhitneyAlternate.zProbcc.Lower, _yAxisTitle)
                        If _mannWhitneyAlternate.zProbcc.Lower <= _lowerBound Then
                            _cellValues(12) = StringTable.ReadString(202321)
                        Else
                            _cellValues(12) = StringTable.ReadString(202328)
                        End If
                        AutoReportModule.AppendValues(_cellValues(3), 0, _cellValues(5), 0, _cellValues(8), 0, _cellValues(10), 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)

                        ' The combined corrected row uses the larger of the two corrected
                        ' one-sided probabilities.
                        maxProb = Math.Max(_mannWhitneyResult.zProbcc.Upper, _mannWhitneyAlternate.zProbcc.Lower)
                        _cellValues(11) = ListSamples.FormatNumberValue(maxProb, _yAxisTitle)
                        If maxProb <= _lowerBound Then
                            _cellValues(12) = StringTable.ReadString(202321)
                        Else
                            _cellValues(12) = StringTable.ReadString(202328)
                        End If
                        AutoReportModule.AppendValues(_cellValues(3), 0, _cellValues(6), 0, _cellValues(9), 0, "", 0, _cellValues(11), 0, _cellValues(12), 0, _heVarianceType, "", 0)
                    End If

                    ' The first footer is always added. The second is added only when exact rows
                    ' were written.
                    AutoReportModule.AddFooterText(StringTable.ReadString(1399749), 0, _heVarianceType, 0)
                    If _labelWidth <> 0 Then
                        AutoReportModule.AddFooterText(StringTable.ReadString(1000025), 0, _heVarianceType, 0)
                    End If
                    ' The summary table closes as an EndOfSection block with Center as the default
                    ' justification. Columns 2, 3 and 6 are set to left.
                    _heVarianceType.AutoReport.Footer1WrapIndent = 3
                    columns = New Integer() {2, 3, 6}
                    AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Left, _heVarianceType)
                    AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.EndOfSection, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Else
                    ' With no rank-sum methods selected, only the two subtables are emitted, and
                    ' the second one closes as a plain Default2 block.
                    AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
            End If

            'Normality and Variance Tests
            If _sectionCount <> 0 Then
                ' _summaryLine embeds _upperBound with its own format string. These tables judge
                ' their rows against _upperBound instead of _lowerBound.
                _summaryLine = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_upperBound, StringTable.ReadString(293613)) & StringTable.ReadString(244240)

                FillPageTitle(10)
                ' The normality table for group one is titled with _leftNumberText.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & _leftNumberText, 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, _summaryLine, 0, _heVarianceType)
                ' The results of ClassifyBound are read from _scratchObjectA, _scratchObjectE and
                ' _tableRowStart on the next line. Each call must stay directly before its
                ' AppendValues, or a row would show another test's values.
                MultiGroupAnalysis.ClassifyBound(_confidenceLow, _pValue, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                ' Choose picks the decision by _tableRowStart: 1 gives an empty cell, 2 the 202321
                ' entry and 3 the 202328 entry. Any other index makes Choose return Nothing.
                AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                ' The skewness, kurtosis and omnibus rows follow, each taking its statistic and
                ' probability from _normTestOne.
                MultiGroupAnalysis.ClassifyBound(_normTestOne.SkewnessB1Z, _normTestOne.Sb1Prob, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_normTestOne.KurtosisB2Z, _normTestOne.B2prob, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_normTestOne.OmniK, _normTestOne.OmniProb, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                ' Column 4 is set to left before the block closes with Center as the default.
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _heVarianceType)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                FillPageTitle(10)
                ' The group two table repeats the same four rows, opening with _confidenceHigh and
                ' _testStatistic, then _normTestTwo.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1398791) & _rightNumberText, 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(772886), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(623702), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, _summaryLine, 0, _heVarianceType)
                MultiGroupAnalysis.ClassifyBound(_confidenceHigh, _testStatistic, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_normTestTwo.SkewnessB1Z, _normTestTwo.Sb1Prob, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(423334), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_normTestTwo.KurtosisB2Z, _normTestTwo.B2prob, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(423351), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_normTestTwo.OmniK, _normTestTwo.OmniProb, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(1002449), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _heVarianceType)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                ' The variance table has two rows: the F ratio and probability from
                ' _twoMeansTestA, then those from _equalVarianceOption.
                FillPageTitle(8)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1400005), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1002424), 0, _heVarianceType)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(917938), 0, _heVarianceType)
                AutoReportModule.Invoke(StringTable.ReadString(1398945), 0, StringTable.ReadString(830729), 0, StringTable.ReadString(870809), 0, _summaryLine, 0, _heVarianceType)
                MultiGroupAnalysis.ClassifyBound(_twoMeansTestA.FRatio, _twoMeansTestA.FProb, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(1398984), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                MultiGroupAnalysis.ClassifyBound(_equalVarianceOption.FRatio, _equalVarianceOption.FProb, _scratchObjectA, _scratchObjectE, _upperBound, _tableRowStart, _footerText, _yAxisTitle)
                AutoReportModule.AppendValues(StringTable.ReadString(1399013), 0, _scratchObjectA, _endRow, _scratchObjectE, _endRow, Choose(_tableRowStart, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _heVarianceType, "", 0)
                AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _heVarianceType)
                AutoReportModule.ApplyKeepTogetherLayout(_heVarianceType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            'Plots
            With wmfNames.Wmf(1)
                ' Each plot group is appended only when its entry has plots. FirstSectionTitle is
                ' set to 1 before each SyncState call. All three calls share _rulerCount,
                ' _labelNames, _rulers and _sections and differ only in title and WmfName.
                If .NumPlots > 0 Then
                    _heVarianceType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(750657), 2, 3, 9, .WmfName, _rulerCount, _labelNames, _rulers, _sections, _heVarianceType)
                End If
            End With
            With wmfNames.Wmf(2)
                If .NumPlots > 0 Then
                    _heVarianceType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(598701), 2, 3, 9, .WmfName, _rulerCount, _labelNames, _rulers, _sections, _heVarianceType)
                End If
            End With
            With wmfNames.Wmf(3)
                If .NumPlots > 0 Then
                    _heVarianceType.FirstSectionTitle = 1
                    AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(832478), 2, 3, 9, .WmfName, _rulerCount, _labelNames, _rulers, _sections, _heVarianceType)
                End If
            End With
        End Sub
#End Region

    End Class
End Namespace
