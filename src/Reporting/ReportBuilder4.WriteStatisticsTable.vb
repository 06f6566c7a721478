' Writes a series of optional statistics tables into the shared report state _heResult, then
' passes any plot files to the report. Each table has its own integer flag (_runMcTable,
' _runTwoSampleTable and so on) and follows one pattern: FillPageTitle, a title and section list,
' header lines from Invoke or InvokeWithArguments, data rows from AppendValues, then
' ApplyKeepTogetherLayout to close the block. Cell text is staged in the class field _cellValues,
' which each table re-dimensions, so one table never sees another's cells. The tables run in a
' fixed order, and some fields set by earlier tables, such as _headerText, are read by later ones,
' so moving a section changes its output. Rows tied to the alternative hypothesis branch on
' _hypothesisKind: 0, 1 and 2 pick a single row, and 3 produces rows for several alternatives.
Imports ZENDEZO.Enums

Namespace Reporting

    Partial Friend NotInheritable Class ReportBuilder4

        ''' <summary>
        ''' All output goes into _heResult and class fields. plots is only read, through its Wmf
        ''' entries 1 to 4 at the end. The statistics fields read here (_groupA, _groupB,
        ''' _intervalStats, _differenceStats, _wilcoxonResult, _normTestC, _t2Result) have to hold
        ''' their values before the call.
        ''' </summary>
        Private Sub WriteStatisticsTable(ByRef plots As RegressionModule.WmfNameType)
            ' Steps through the alternatives in the rank table section. It is typed as the enum so
            ' it can be compared with _AlternativeHypo.All and advanced with += 1.
            Dim alternative As _AlternativeHypo

            ' This note is added before any flag is checked, so it appears even when every table
            ' is switched off.
            Call StyleMapper.AppendLine(_reportForm.RichTextBox_Notes, _messageTexts(5))

            ' These four strings are built once, up front, from _alphaLevel or _noteValue with one
            ' shared number format. The descriptive section overwrites _headerText. The range and
            ' rank tables append _headerText to a header line, so they read that later text
            ' whenever the descriptive section has run.
            _headerText = StringTable.ReadString(37525) & ListSamples.FormatNumberValue(_alphaLevel, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            ' _noteLine is read by the control chart section further down. There it fills the last
            ' header position.
            _firstLine = StringTable.ReadString(917988) & ListSamples.FormatNumberValue(_alphaLevel, StringTable.ReadString(293613))
            _secondLine = StringTable.ReadString(1206740) & ListSamples.FormatNumberValue(_alphaLevel, StringTable.ReadString(293613)) & StringTable.ReadString(37224)
            _noteLine = StringTable.ReadString(939328) & ListSamples.FormatNumberValue(_noteValue, StringTable.ReadString(293613)) & StringTable.ReadString(37224)

            ' Group table with one row for _groupA and one for _groupB. It is built only when
            ' _runMcTable is nonzero.
            If _runMcTable <> 0 Then
                Call FillPageTitle(8)
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _heResult)
                Call AutoReportModule.WriteSectionList(71, 65, _sectionCount, _sectionLists)
                ' Three header calls come before the data rows. Each passes text and flag pairs,
                ' then _heResult. An empty string leaves that position blank, and two positions
                ' here prefix _reportSuffix to the same table string.
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1209332), 0, StringTable.ReadString(130270), 0, "", 0,
                                             _reportSuffix & StringTable.ReadString(29421), 0, _reportSuffix & StringTable.ReadString(29421), 0, _heResult)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, "", 0,
                                             StringTable.ReadString(1209351), 0, StringTable.ReadString(1209364), 0, _heResult)
                Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0,
                                             StringTable.ReadString(1209377), 0, StringTable.ReadString(823786), 0, StringTable.ReadString(994286), 0,
                                             StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, _heResult)

                ' ReDim without Preserve throws away the previous cells. Slot 0 is never filled;
                ' the cells use indices 1 to 6.
                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_groupA.Mean, _numberFormat)
                _cellValues(2) = ListSamples.FormatNumberValue(_groupA.StdDev, _precisionFormat)
                _cellValues(3) = ListSamples.FormatNumberValue(_groupA.SE, _precisionFormat)
                _cellValues(4) = ListSamples.FormatNumberValue(_groupA.LCL, _numberFormat)
                _cellValues(5) = ListSamples.FormatNumberValue(_groupA.UCL, _numberFormat)
                _cellValues(6) = ListSamples.FormatNumberValue(_groupA.TAlpha, _tailFormat)
                ' The column order differs from the slot order. After the title and N (flagged
                ' with _noFlag) come the mean, the std dev and SE, then TAlpha from slot 6, then
                ' the two limits from slots 4 and 5.
                Call AutoReportModule.AppendValues(_titleOne, 0, _groupA.N, _noFlag, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0,
                                                   _cellValues(6), 0, _cellValues(4), 0, _cellValues(5), 0, _heResult, "", 0)

                ' The array is cleared again, so no cell left over from _groupA can reach the
                ' _groupB row.
                ReDim _cellValues(6)
                _cellValues(1) = ListSamples.FormatNumberValue(_groupB.Mean, _numberFormat)
                _cellValues(2) = ListSamples.FormatNumberValue(_groupB.StdDev, _precisionFormat)
                _cellValues(3) = ListSamples.FormatNumberValue(_groupB.SE, _precisionFormat)
                _cellValues(4) = ListSamples.FormatNumberValue(_groupB.LCL, _numberFormat)
                _cellValues(5) = ListSamples.FormatNumberValue(_groupB.UCL, _numberFormat)
                _cellValues(6) = ListSamples.FormatNumberValue(_groupB.TAlpha, _tailFormat)
                Call AutoReportModule.AppendValues(_titleTwo, 0, _groupB.N, _noFlag, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0,
                                                   _cellValues(6), 0, _cellValues(4), 0, _cellValues(5), 0, _heResult, "", 0)

                ' Closes the block. Every section in this method passes the same float list, and
                ' only the BlockKind argument varies, which happens in the rank table.
                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Difference table, built when _runTwoSampleTable is nonzero. _tailMode chooses both
            ' the title and which interval limit is shown as a number.
            If _runTwoSampleTable <> 0 Then
                Call FillPageTitle(6)
                ' _tailMode 0 selects the first title and 1 the second. Any other value, negatives
                ' included, selects the third.
                Select Case _tailMode
                    Case 0
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1209392), 0, _heResult)
                    Case 1
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1209497), 0, _heResult)
                    Case Else
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1209614), 0, _heResult)
                End Select
                ' Only the eighth text position carries content: _reportSuffix placed between two
                ' table strings. All other positions are empty.
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0,
                                             StringTable.ReadString(1209731) & _reportSuffix & StringTable.ReadString(1209752), 0, _heResult)
                Call AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0,
                                                          StringTable.ReadString(130270), 0, "", 0, "", 0, StringTable.ReadString(85551), 0,
                                                          StringTable.ReadString(85614), 0, _heResult)
                Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(294134), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(834020), 0,
                                                          StringTable.ReadString(837615), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(994286), 0,
                                                          StringTable.ReadString(818300), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, _heResult)

                ' Nine cells: a fixed label, then N and DF formatted with one shared format
                ' string, then the mean, two precision-formatted spreads, TAlpha and the two
                ' interval limits.
                ReDim _cellValues(9)
                _cellValues(1) = StringTable.ReadString(9252)
                _cellValues(2) = ListSamples.FormatNumberValue(_differenceStats.N, StringTable.ReadString(5922))
                _cellValues(3) = ListSamples.FormatNumberValue(_differenceStats.Mean, _numberFormat)
                _cellValues(4) = ListSamples.FormatNumberValue(_differenceStats.StdDev, _precisionFormat)
                _cellValues(5) = ListSamples.FormatNumberValue(_intervalStats.StdErr, _precisionFormat)
                _cellValues(6) = ListSamples.FormatNumberValue(_intervalStats.TAlpha, StringTable.ReadString(935199))
                _cellValues(7) = ListSamples.FormatNumberValue(_intervalStats.DF, StringTable.ReadString(5922))
                ' In one-sided modes a fixed string takes the place of the limit that is not used.
                ' For example, _tailMode 1 writes that string into cell 8 and only the upper limit
                ' into cell 9; _tailMode 2 does the reverse. Mode 0 shows both limits.
                Select Case _tailMode
                    Case 0
                        _cellValues(8) = ListSamples.FormatNumberValue(_intervalStats.LowerLimit, _numberFormat)
                        _cellValues(9) = ListSamples.FormatNumberValue(_intervalStats.UpperLimit, _numberFormat)
                    Case 1
                        _cellValues(8) = StringTable.ReadString(167297)
                        _cellValues(9) = ListSamples.FormatNumberValue(_intervalStats.UpperLimit, _numberFormat)
                    Case Else
                        _cellValues(8) = ListSamples.FormatNumberValue(_intervalStats.LowerLimit, _numberFormat)
                        _cellValues(9) = StringTable.ReadString(167297)
                End Select
                ' Unlike the group table, the cells go in slot order 1 to 9.
                Call AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0,
                                                   _cellValues(6), 0, _cellValues(7), 0, _cellValues(8), 0, _cellValues(9), 0, _heResult, "", 0)

                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Only element 0 of _alphaResults is checked. WriteAlphaTable is called between the
            ' difference and descriptive sections, so its output lands at that point in the
            ' report.
            If _alphaResults(0).Boot.Active <> 0 Then
                Call WriteAlphaTable()
            End If

            ' Test table for the difference against _intervalStats.Intercept. _hypothesisKind
            ' selects which of the three label rows are written.
            If _runDescTable <> 0 Then
                Call FillPageTitle(7)
                ' _stageIndex is a class field, so 63 stays set after this section ends. Here it
                ' is passed to WriteSectionList as the second argument.
                _stageIndex = 63
                ' Format with an empty format string gives the general display of Intercept, which
                ' is appended to each label. The boxplot section rebuilds the same three labels,
                ' so it works even when this section is skipped.
                _lowerLabel = StringTable.ReadString(1209795) & Format(_intervalStats.Intercept, "")
                _upperLabel = StringTable.ReadString(1209822) & Format(_intervalStats.Intercept, "")
                _bothLabel = StringTable.ReadString(1209849) & Format(_intervalStats.Intercept, "")
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1209876), 0, _heResult)
                ' Replaces the _headerText built at the top. The header line below and any later
                ' section that appends _headerText read this text.
                _headerText = StringTable.ReadString(918874) & ListSamples.FormatNumberValue(_alphaLevel, StringTable.ReadString(293613))
                Call AutoReportModule.WriteSectionList(78, _stageIndex, _sectionCount, _sectionLists)
                Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, "", 0, "", 0,
                                             StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _heResult)
                Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0,
                                             StringTable.ReadString(924420), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825938), 0,
                                             _headerText & StringTable.ReadString(244240), 0, _heResult)
                Call ChartHelpers.PollForCancel()

                ' All three calls get the same TValue but a different probability (both, lower,
                ' upper), and each has its own pair of items and code variable. The cells below
                ' read exactly those variables, so these calls must stay ahead of the cell
                ' assignments.
                Call MultiGroupAnalysis.ClassifyBound(_intervalStats.TValue, _intervalStats.ProbBoth, _sourceItemTwo, _sourceItemSix, _alphaLevel, _labelCode)
                Call MultiGroupAnalysis.ClassifyBound(_intervalStats.TValue, _intervalStats.ProbLower, _sourceItemThree, _sourceItemSeven, _alphaLevel, _counterSix)
                Call MultiGroupAnalysis.ClassifyBound(_intervalStats.TValue, _intervalStats.ProbUpper, _sourceItemFour, _sourceItemEight, _alphaLevel, _counterTen)

                ReDim _cellValues(12)
                _cellValues(1) = ListSamples.FormatNumberValue(_differenceStats.Mean, _numberFormat)
                _cellValues(2) = ListSamples.FormatNumberValue(_intervalStats.StdErr, _precisionFormat)
                _cellValues(3) = ListSamples.FormatNumberValue(_intervalStats.DF, StringTable.ReadString(5922))
                ' Cells follow the order of the calls. The first call's items go to cells 4 and 7,
                ' the second's to 5 and 8, the third's to 6 and 9.
                _cellValues(4) = ListSamples.FormatNumberValue(_sourceItemTwo, _tailFormat)
                _cellValues(5) = ListSamples.FormatNumberValue(_sourceItemThree, _tailFormat)
                _cellValues(6) = ListSamples.FormatNumberValue(_sourceItemFour, _tailFormat)
                _cellValues(7) = ListSamples.FormatNumberValue(_sourceItemSix, _valueFormat)
                _cellValues(8) = ListSamples.FormatNumberValue(_sourceItemSeven, _valueFormat)
                _cellValues(9) = ListSamples.FormatNumberValue(_sourceItemEight, _valueFormat)
                ' Choose counts from 1. A code of 1 gives an empty cell, 2 the first string and 3
                ' the second. A code outside 1 to 3 makes Choose return Nothing.
                _cellValues(10) = Choose(_labelCode, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
                _cellValues(11) = Choose(_counterSix, "", StringTable.ReadString(202321), StringTable.ReadString(202328))
                _cellValues(12) = Choose(_counterTen, "", StringTable.ReadString(202321), StringTable.ReadString(202328))

                ' Values 0, 1 and 2 each add one row. Any other value, 3 for example, adds all
                ' three. Each row uses the items of one ClassifyBound call: _hypothesisKind 1
                ' pairs _upperLabel with cells 5, 8 and 11 from the second call.
                Select Case _hypothesisKind
                    Case 0
                        Call AutoReportModule.AppendValues(_lowerLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(4), 0, _cellValues(3), 0,
                                                           _cellValues(7), 0, _cellValues(10), 0, _heResult, "", 0)
                    Case 1
                        Call AutoReportModule.AppendValues(_upperLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(5), 0, _cellValues(3), 0,
                                                           _cellValues(8), 0, _cellValues(11), 0, _heResult, "", 0)
                    Case 2
                        Call AutoReportModule.AppendValues(_bothLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(6), 0, _cellValues(3), 0,
                                                           _cellValues(9), 0, _cellValues(12), 0, _heResult, "", 0)
                    Case Else
                        Call AutoReportModule.AppendValues(_lowerLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(4), 0, _cellValues(3), 0,
                                                           _cellValues(7), 0, _cellValues(10), 0, _heResult, "", 0)
                        Call AutoReportModule.AppendValues(_upperLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(5), 0, _cellValues(3), 0,
                                                           _cellValues(8), 0, _cellValues(11), 0, _heResult, "", 0)
                        Call AutoReportModule.AppendValues(_bothLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(6), 0, _cellValues(3), 0,
                                                           _cellValues(9), 0, _cellValues(12), 0, _heResult, "", 0)
                End Select

                ' Columns 4 to 6 are centered before the layout call closes the block, the same
                ' order every section here uses.
                Call AutoReportModule.SetColumnJustifications(New Integer() {4, 5, 6}, MatrixPrintHelpers.Defaults.Center, _heResult)
                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Built when _runBoxplotTable is nonzero. It reuses the descriptive section's three
            ' row labels and its _hypothesisKind row choice.
            If _runBoxplotTable <> 0 Then
                Call FillPageTitle(9)
                _lowerLabel = StringTable.ReadString(1209795) & Format(_intervalStats.Intercept, "")
                _upperLabel = StringTable.ReadString(1209822) & Format(_intervalStats.Intercept, "")
                _bothLabel = StringTable.ReadString(1209849) & Format(_intervalStats.Intercept, "")
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1209917), 0, _heResult)
                ' Both range arguments are 12 here, whereas the other sections pass two different
                ' values.
                Call AutoReportModule.WriteSectionList(12, 12, _sectionCount, _sectionLists)
                ' The footer is added before the headers; the summary section uses the same order.
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1209986), 0, _heResult, 0)
                Call AutoReportModule.Invoke(StringTable.ReadString(823507), 0, "", 0, "", 0, "", 0, StringTable.ReadString(823362), 0,
                                             StringTable.ReadString(823362), 0, _heResult)
                Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(997027), 0,
                                             StringTable.ReadString(1127260), 0, StringTable.ReadString(1208104), 0, StringTable.ReadString(1208125), 0, _heResult)

                ' This section formats the standard deviation with _numberFormat, not
                ' _precisionFormat. Cells 4 to 6 hold LowerUpperRange Both, Lower and Upper. Cells
                ' 7 to 9 hold ZRangeProbs in the same order.
                ReDim _cellValues(9)
                _cellValues(1) = ListSamples.FormatNumberValue(_differenceStats.N, StringTable.ReadString(5922))
                _cellValues(2) = ListSamples.FormatNumberValue(_differenceStats.Mean, _numberFormat)
                _cellValues(3) = ListSamples.FormatNumberValue(_differenceStats.StdDev, _numberFormat)
                _cellValues(4) = ListSamples.FormatNumberValue(_intervalStats.LowerUpperRange.Both, _valueFormat)
                _cellValues(5) = ListSamples.FormatNumberValue(_intervalStats.LowerUpperRange.Lower, _valueFormat)
                _cellValues(6) = ListSamples.FormatNumberValue(_intervalStats.LowerUpperRange.Upper, _valueFormat)
                _cellValues(7) = ListSamples.FormatNumberValue(_intervalStats.ZRangeProbs.Both, _valueFormat)
                _cellValues(8) = ListSamples.FormatNumberValue(_intervalStats.ZRangeProbs.Lower, _valueFormat)
                _cellValues(9) = ListSamples.FormatNumberValue(_intervalStats.ZRangeProbs.Upper, _valueFormat)

                ' Row choice matches the descriptive table. Kind 0 pairs _lowerLabel with cells 4
                ' and 7, the Both values; 1 uses cells 5 and 8; 2 uses cells 6 and 9. Any other
                ' value adds all three rows.
                Select Case _hypothesisKind
                    Case 0
                        Call AutoReportModule.AppendValues(_lowerLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0,
                                                           _cellValues(7), 0, _heResult, "", 0)
                    Case 1
                        Call AutoReportModule.AppendValues(_upperLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(5), 0,
                                                           _cellValues(8), 0, _heResult, "", 0)
                    Case 2
                        Call AutoReportModule.AppendValues(_bothLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(6), 0,
                                                           _cellValues(9), 0, _heResult, "", 0)
                    Case Else
                        Call AutoReportModule.AppendValues(_lowerLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(4), 0,
                                                           _cellValues(7), 0, _heResult, "", 0)
                        Call AutoReportModule.AppendValues(_upperLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(5), 0,
                                                           _cellValues(8), 0, _heResult, "", 0)
                        Call AutoReportModule.AppendValues(_bothLabel, 0, _cellValues(1), 0, _cellValues(2), 0, _cellValues(3), 0, _cellValues(6), 0,
                                                           _cellValues(9), 0, _heResult, "", 0)
                End Select

                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Built when _runRangeTable is nonzero. It writes three text lines, then a one-row
            ' probability table only when _t2Result.MCSamples is positive.
            If _runRangeTable <> 0 Then
                Call FillPageTitle(9)
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1208181), 0, _heResult)
                Call AutoReportModule.WriteSectionList(92, 92, _sectionCount, _sectionLists)
                ' All three lines go through AppendFormattedNumber with the same final argument,
                ' 3. The second line joins the MCSamples count to its label with &, which turns
                ' the number into text.
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1210276) & Format(_intervalStats.Intercept, "") & StringTable.ReadString(201514), 0, _heResult, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1210432) & _t2Result.MCSamples, 0, _heResult, 3)
                Call AutoReportModule.AppendFormattedNumber(TextBuilder.FormatSeed(_trendValue, _trendFlag, StringTable.ReadString(437982)), 0, _heResult, 3)

                ' When MCSamples is zero or negative, only the three text lines remain. Column 2
                ' is still centered and the block is still closed.
                If _t2Result.MCSamples > 0 Then
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(822485), 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(825938), 0,
                                                 _headerText & StringTable.ReadString(244240), 0, _heResult)
                    ' A negative T2MCSProb leaves the decision cell empty. Otherwise alpha is
                    ' compared with T2MCProb(0) using a strict >, so a value equal to alpha gets
                    ' the 202328 text. With alpha 0.05, 0.04 gives 202321, while 0.05 and 0.06
                    ' give 202328.
                    If _t2Result.t2.T2MCSProb >= 0 Then
                        If _alphaLevel > _t2Result.t2.T2MCProb(0) Then
                            _lineFirst = StringTable.ReadString(202321)
                        Else
                            _lineFirst = StringTable.ReadString(202328)
                        End If
                    Else
                        _lineFirst = ""
                    End If
                    ' The formatted probability carries _noFlag. The label and the decision cell
                    ' carry 0.
                    Call AutoReportModule.AppendValues(StringTable.ReadString(585293), 0, ListSamples.FormatNumberValue(_t2Result.t2.T2MCProb(0), _valueFormat), _noFlag,
                                                       _lineFirst, 0, _heResult, "", 0)
                End If

                Call AutoReportModule.SetColumnJustificationAt(2, MatrixPrintHelpers.Defaults.Center, _heResult)
                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Built when _runSummaryTable is nonzero. It writes one row of _wilcoxonResult counts
            ' and binomial probabilities.
            If _runSummaryTable <> 0 Then
                Call FillPageTitle(8)
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(596409), 0, _heResult)
                Call AutoReportModule.WriteSectionList(77, 70, _sectionCount, _sectionLists)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1208366), 0, _heResult, 0)
                Call AutoReportModule.Invoke(StringTable.ReadString(989405), 0, StringTable.ReadString(842802), 0, StringTable.ReadString(132686), 0,
                                             StringTable.ReadString(132686), 0, StringTable.ReadString(1208536), 0, StringTable.ReadString(1208557), 0,
                                             StringTable.ReadString(1208578), 0, _heResult)
                Call AutoReportModule.Invoke(StringTable.ReadString(1208599), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(85551), 0,
                                             StringTable.ReadString(830161), 0, StringTable.ReadString(870809), 0, StringTable.ReadString(870809), 0,
                                             StringTable.ReadString(870809), 0, _heResult)
                ' Most values go in unformatted with _noFlag. The three BinomProb values share one
                ' format string and are passed in Both, Upper, Lower order; the three columns
                ' centered below take them.
                Call AutoReportModule.AppendValues(_confidence, _noFlag, _hypoProb, _noFlag, _wilcoxonResult.Numlowers, _noFlag, _wilcoxonResult.Numuppers, _noFlag,
                                                   ListSamples.FormatNumberValue(_wilcoxonResult.BinomProb.Both, StringTable.ReadString(917563)), _noFlag,
                                                   ListSamples.FormatNumberValue(_wilcoxonResult.BinomProb.Upper, StringTable.ReadString(917563)), _noFlag,
                                                   ListSamples.FormatNumberValue(_wilcoxonResult.BinomProb.Lower, StringTable.ReadString(917563)), _noFlag,
                                                   _heResult, "", 0)
                Call AutoReportModule.SetColumnJustifications(New Integer() {5, 6, 7}, MatrixPrintHelpers.Defaults.Center, _heResult)
                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Rank table, built when _runAlphaTable is nonzero. It always writes a summary block.
            ' If any of the three counts is nonzero, it adds a detail block with one group of rows
            ' for each nonzero count.
            If _runAlphaTable <> 0 Then
                ' The page-title value grows with the counts and is weighted more for kind 3, the
                ' case where each group below loops over several alternatives. For example,
                ' _zeroCount 1, _rankCount 2 and _rankOtherCount 0 give 10+6+8+0 = 24 for kind 3
                ' and 10+3+2+0 = 15 otherwise.
                If _hypothesisKind = 3 Then
                    Call FillPageTitle(10 + 6 * _zeroCount + 4 * _rankCount + 4 * _rankOtherCount)
                Else
                    Call FillPageTitle(10 + 3 * _zeroCount + _rankCount + _rankOtherCount)
                End If
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(596526), 0, _heResult)
                Call AutoReportModule.SetTableSubTitle(StringTable.ReadString(1208626), _heResult)
                Call AutoReportModule.Invoke(StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(671639), 0,
                                             StringTable.ReadString(132686), 0, StringTable.ReadString(843120), 0, StringTable.ReadString(826689), 0, _heResult)
                Call AutoReportModule.Invoke(StringTable.ReadString(999214), 0, StringTable.ReadString(822434), 0, StringTable.ReadString(822434), 0,
                                             StringTable.ReadString(843864), 0, StringTable.ReadString(843881), 0, StringTable.ReadString(843851), 0, _heResult)
                ' The summary block has a single row of six rank statistics, all passed
                ' unformatted with _noFlag.
                Call AutoReportModule.AppendValues(_wilcoxonResult.SumRanks, _noFlag, _wilcoxonResult.MeanRanks, _noFlag, _wilcoxonResult.StddevRanks, _noFlag,
                                                   _wilcoxonResult.NumZeros, _noFlag, _wilcoxonResult.NumTieSets, _noFlag, _wilcoxonResult.Multiplicity, _noFlag,
                                                   _heResult, "", 0)
                ' If the three counts sum to zero, this value stays as set here. Otherwise the
                ' next branch replaces it. For a sum of 2 it is 13 here and 11 + 8 = 19 after the
                ' replacement.
                _heResult.AutoReport.LinesOnReportAdjustment = 5 + (_zeroCount + _rankCount + _rankOtherCount) * 4

                If _zeroCount + _rankCount + _rankOtherCount <> 0 Then
                    _heResult.AutoReport.LinesOnReportAdjustment = 11 + 4 * (_zeroCount + _rankCount + _rankOtherCount)
                    ' Closes the summary block as KeepWithNext. A second title and subtitle then
                    ' open the detail block, which is closed as EndOfGroup further down.
                    Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.KeepWithNext, _Precision.[Double],
                                                                  1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(596526), 0, _heResult)
                    Call AutoReportModule.SetTableSubTitle(StringTable.ReadString(826099), _heResult)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(823507), 0, "", 0, StringTable.ReadString(999337), 0,
                                                 StringTable.ReadString(822485), 0, _heResult)
                    Call AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(823530), 0, StringTable.ReadString(823047), 0,
                                                 StringTable.ReadString(825938), 0, _headerText & StringTable.ReadString(244240), 0, _heResult)

                    ' Five cells are shared by every row of the three groups and are not cleared
                    ' between rows.
                    ReDim _cellValues(5)
                    ' Assigning the integer _hypothesisKind to the enum sets the starting
                    ' alternative for kinds other than 3. When the kind is not 3, each loop exits
                    ' before += 1, so alternative keeps this value for all three groups. When the
                    ' kind is 3, it is reset to NotEqual at the start of each group.
                    alternative = _hypothesisKind

                    ' Zero group. For kind 3 the loop starts at NotEqual and adds one each pass
                    ' until it reaches All. For other kinds it writes one row and exits. If
                    ' alternative already equals All, no row is written.
                    If _zeroCount <> 0 Then
                        If _hypothesisKind = 3 Then alternative = _AlternativeHypo.NotEqual
                        Do While alternative <> _AlternativeHypo.All
                            Select Case alternative
                                Case _AlternativeHypo.NotEqual
                                    ' The row label depends on the alternative and ends with the
                                    ' general display of Intercept, as in the other two groups.
                                    _cellValues(1) = StringTable.ReadString(1210495) & Format(_intervalStats.Intercept, "")
                                Case _AlternativeHypo.LessThan
                                    _cellValues(1) = StringTable.ReadString(1210526) & Format(_intervalStats.Intercept, "")
                                Case _AlternativeHypo.GreaterThan
                                    _cellValues(1) = StringTable.ReadString(1210557) & Format(_intervalStats.Intercept, "")
                            End Select
                            _cellValues(2) = StringTable.ReadString(999509)
                            _cellValues(3) = ""
                            ' Exact probabilities are shown only when there are no tie sets. With
                            ' ties, cell 4 is set to empty text.
                            If _wilcoxonResult.NumTieSets = 0 Then
                                Select Case alternative
                                    Case _AlternativeHypo.NotEqual
                                        _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ExactProb.Both, _valueFormat)
                                        ' The decision rule here is at or below alpha, not the
                                        ' strict comparison used in the range table. With alpha
                                        ' 0.05, a probability of 0.05 gives the 202321 text and
                                        ' 0.051 gives 202328.
                                        If _wilcoxonResult.ExactProb.Both <= _alphaLevel Then
                                            _cellValues(5) = StringTable.ReadString(202321)
                                        Else
                                            _cellValues(5) = StringTable.ReadString(202328)
                                        End If
                                    Case _AlternativeHypo.LessThan
                                        _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ExactProb.Lower, _valueFormat)
                                        If _wilcoxonResult.ExactProb.Lower <= _alphaLevel Then
                                            _cellValues(5) = StringTable.ReadString(202321)
                                        Else
                                            _cellValues(5) = StringTable.ReadString(202328)
                                        End If
                                    Case _AlternativeHypo.GreaterThan
                                        _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ExactProb.Upper, _valueFormat)
                                        If _wilcoxonResult.ExactProb.Upper <= _alphaLevel Then
                                            _cellValues(5) = StringTable.ReadString(202321)
                                        Else
                                            _cellValues(5) = StringTable.ReadString(202328)
                                        End If
                                End Select
                            Else
                                _cellValues(4) = ""
                            End If
                            ' Cell 2, the row's method text, is passed first and the label in cell
                            ' 1 second. The other two groups use the same order.
                            Call AutoReportModule.AppendValues(_cellValues(2), 0, _cellValues(1), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0,
                                                               _heResult, "", 0)
                            If _hypothesisKind <> 3 Then Exit Do
                            alternative += 1
                        Loop
                        ' A blank row separates groups only for kind 3, and only when a later
                        ' group will follow. With counts 1, 0 and 2, a blank row follows the zero
                        ' group and the rank group is skipped.
                        If _hypothesisKind = 3 And Not (_rankCount + _rankOtherCount = 0) Then
                            Call AutoReportModule.AppendRow(_heResult)
                        End If
                    End If

                    ' Rank group. Same loop as above, with the Z and ZProb values of the chosen
                    ' alternative in cells 3 to 5.
                    If _rankCount <> 0 Then
                        If _hypothesisKind = 3 Then alternative = _AlternativeHypo.NotEqual
                        Do While alternative <> _AlternativeHypo.All
                            Select Case alternative
                                Case _AlternativeHypo.NotEqual
                                    _cellValues(1) = StringTable.ReadString(1210495) & Format(_intervalStats.Intercept, "")
                                Case _AlternativeHypo.LessThan
                                    _cellValues(1) = StringTable.ReadString(1210526) & Format(_intervalStats.Intercept, "")
                                Case _AlternativeHypo.GreaterThan
                                    _cellValues(1) = StringTable.ReadString(1210557) & Format(_intervalStats.Intercept, "")
                            End Select
                            _cellValues(2) = StringTable.ReadString(761121)
                            Select Case alternative
                                Case _AlternativeHypo.NotEqual
                                    _cellValues(3) = ListSamples.FormatNumberValue(_wilcoxonResult.Z.Both, _tailFormat)
                                    _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ZProb.Both, _valueFormat)
                                    If _wilcoxonResult.ZProb.Both <= _alphaLevel Then
                                        _cellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        _cellValues(5) = StringTable.ReadString(202328)
                                    End If
                                Case _AlternativeHypo.LessThan
                                    _cellValues(3) = ListSamples.FormatNumberValue(_wilcoxonResult.Z.Lower, _tailFormat)
                                    _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ZProb.Lower, _valueFormat)
                                    If _wilcoxonResult.ZProb.Lower <= _alphaLevel Then
                                        _cellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        _cellValues(5) = StringTable.ReadString(202328)
                                    End If
                                Case _AlternativeHypo.GreaterThan
                                    _cellValues(3) = ListSamples.FormatNumberValue(_wilcoxonResult.Z.Upper, _tailFormat)
                                    _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ZProb.Upper, _valueFormat)
                                    If _wilcoxonResult.ZProb.Upper <= _alphaLevel Then
                                        _cellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        _cellValues(5) = StringTable.ReadString(202328)
                                    End If
                            End Select
                            Call AutoReportModule.AppendValues(_cellValues(2), 0, _cellValues(1), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0,
                                                               _heResult, "", 0)
                            If _hypothesisKind <> 3 Then Exit Do
                            alternative += 1
                        Loop
                        ' A separator is added here only when the last group follows.
                        If _hypothesisKind = 3 And Not (_rankOtherCount = 0) Then
                            Call AutoReportModule.AppendRow(_heResult)
                        End If
                    End If

                    ' Last group. Same loop, using the zcc and ZccProb values. No separator
                    ' follows it.
                    If _rankOtherCount <> 0 Then
                        If _hypothesisKind = 3 Then alternative = _AlternativeHypo.NotEqual
                        Do While alternative <> _AlternativeHypo.All
                            Select Case alternative
                                Case _AlternativeHypo.NotEqual
                                    _cellValues(1) = StringTable.ReadString(1210495) & Format(_intervalStats.Intercept, "")
                                Case _AlternativeHypo.LessThan
                                    _cellValues(1) = StringTable.ReadString(1210526) & Format(_intervalStats.Intercept, "")
                                Case _AlternativeHypo.GreaterThan
                                    _cellValues(1) = StringTable.ReadString(1210557) & Format(_intervalStats.Intercept, "")
                            End Select
                            _cellValues(2) = StringTable.ReadString(999522)
                            Select Case alternative
                                Case _AlternativeHypo.NotEqual
                                    _cellValues(3) = ListSamples.FormatNumberValue(_wilcoxonResult.zcc.Both, _tailFormat)
                                    _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ZccProb.Both, _valueFormat)
                                    If _wilcoxonResult.ZccProb.Both <= _alphaLevel Then
                                        _cellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        _cellValues(5) = StringTable.ReadString(202328)
                                    End If
                                Case _AlternativeHypo.LessThan
                                    _cellValues(3) = ListSamples.FormatNumberValue(_wilcoxonResult.zcc.Lower, _tailFormat)
                                    _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ZccProb.Lower, _valueFormat)
                                    If _wilcoxonResult.ZccProb.Lower <= _alphaLevel Then
                                        _cellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        _cellValues(5) = StringTable.ReadString(202328)
                                    End If
                                Case _AlternativeHypo.GreaterThan
                                    _cellValues(3) = ListSamples.FormatNumberValue(_wilcoxonResult.zcc.Upper, _tailFormat)
                                    _cellValues(4) = ListSamples.FormatNumberValue(_wilcoxonResult.ZccProb.Upper, _valueFormat)
                                    If _wilcoxonResult.ZccProb.Upper <= _alphaLevel Then
                                        _cellValues(5) = StringTable.ReadString(202321)
                                    Else
                                        _cellValues(5) = StringTable.ReadString(202328)
                                    End If
                            End Select
                            Call AutoReportModule.AppendValues(_cellValues(2), 0, _cellValues(1), 0, _cellValues(3), 0, _cellValues(4), 0, _cellValues(5), 0,
                                                               _heResult, "", 0)
                            If _hypothesisKind <> 3 Then Exit Do
                            alternative += 1
                        Loop
                    End If

                    ' The footer belongs to the zero group and is added only when that group was
                    ' written.
                    If _zeroCount <> 0 Then
                        Call AutoReportModule.AddFooterText(StringTable.ReadString(1208708), 0, _heResult, 0)
                    End If
                    ' Centers columns 3 and 4 of the detail block.
                    Call AutoReportModule.SetColumnJustifications(New Integer() {3, 4}, MatrixPrintHelpers.Defaults.Center, _heResult)
                    Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.EndOfGroup, _Precision.[Double],
                                                                  1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Else
                    ' With all counts zero, only the summary block exists. It is closed with the
                    ' Default2 kind the other sections use.
                    Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                                  1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                End If
            End If

            ' Built when _runControlChart is nonzero. It writes four rows, each classified against
            ' _noteValue, then a bottom line with _correlationCoefficient.
            If _runControlChart <> 0 Then
                Call FillPageTitle(10)
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(585814), 0, _heResult)
                Call AutoReportModule.WriteSectionList(76, 67, _sectionCount, _sectionLists)
                ' _noteLine, built at the top from _noteValue, fills the last header position.
                Call AutoReportModule.Invoke(StringTable.ReadString(826312), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(870809), 0,
                                             _noteLine, 0, _heResult)

                ' Every ClassifyBound call here passes the same _sourceItemOne, _sourceItemFive
                ' and _sampleMarker, and each row reads them right after its call. Each
                ' AppendValues must therefore stay directly after its own call. Choose gives an
                ' empty cell for marker 1 and one of two texts for 2 or 3.
                Call MultiGroupAnalysis.ClassifyBound(_coefficientX, _coefficientY, _sourceItemOne, _sourceItemFive, _noteValue, _sampleMarker)
                Call AutoReportModule.AppendValues(StringTable.ReadString(1208823), 0, _sourceItemOne, _noFlag, _sourceItemFive, _noFlag,
                                                   Choose(_sampleMarker, "", StringTable.ReadString(822551), StringTable.ReadString(822504)), 0,
                                                   _heResult, "", 0)

                ' Second row: the skewness z value and its probability from _normTestC, classified
                ' the same way.
                Call MultiGroupAnalysis.ClassifyBound(_normTestC.SkewnessB1Z, _normTestC.Sb1Prob, _sourceItemOne, _sourceItemFive, _noteValue, _sampleMarker)
                Call AutoReportModule.AppendValues(StringTable.ReadString(837673), 0, _sourceItemOne, _noFlag, _sourceItemFive, _noFlag,
                                                   Choose(_sampleMarker, "", StringTable.ReadString(822551), StringTable.ReadString(822504)), 0,
                                                   _heResult, "", 0)

                ' Third row: the kurtosis z value and its probability.
                Call MultiGroupAnalysis.ClassifyBound(_normTestC.KurtosisB2Z, _normTestC.B2prob, _sourceItemOne, _sourceItemFive, _noteValue, _sampleMarker)
                Call AutoReportModule.AppendValues(StringTable.ReadString(822584), 0, _sourceItemOne, _noFlag, _sourceItemFive, _noFlag,
                                                   Choose(_sampleMarker, "", StringTable.ReadString(822551), StringTable.ReadString(822504)), 0,
                                                   _heResult, "", 0)

                ' Fourth row: OmniK and OmniProb.
                Call MultiGroupAnalysis.ClassifyBound(_normTestC.OmniK, _normTestC.OmniProb, _sourceItemOne, _sourceItemFive, _noteValue, _sampleMarker)
                Call AutoReportModule.AppendValues(StringTable.ReadString(822621), 0, _sourceItemOne, _noFlag, _sourceItemFive, _noFlag,
                                                   Choose(_sampleMarker, "", StringTable.ReadString(822551), StringTable.ReadString(822504)), 0,
                                                   _heResult, "", 0)

                ' Added after the four rows. _correlationCoefficient uses the same format string
                ' as the BinomProb values in the summary section.
                Call AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(939409) & ListSamples.FormatNumberValue(_correlationCoefficient, StringTable.ReadString(917563)),
                                                          _noFlag, _heResult, 0)
                ' Centers columns 2 and 3, the two value columns filled from _sourceItemOne and
                ' _sourceItemFive.
                Call AutoReportModule.SetColumnJustifications(New Integer() {2, 3}, MatrixPrintHelpers.Defaults.Center, _heResult)
                Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.[Double],
                                                              1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' Each of the four plot slots is handled separately, and a slot with NumPlots zero or
            ' less is skipped. The slots differ only in their title string. Every call sets
            ' FirstSectionTitle to 1 first and passes 2, 79 and 1 along with the shared section
            ' state.
            With plots.Wmf(1)
                If .NumPlots > 0 Then
                    _heResult.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(1210588), 2, 79, 1, .WmfName, _sectionCount, _messageTexts, _rulers, _sectionLists, _heResult)
                End If
            End With
            With plots.Wmf(2)
                If .NumPlots > 0 Then
                    _heResult.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(1210637), 2, 79, 1, .WmfName, _sectionCount, _messageTexts, _rulers, _sectionLists, _heResult)
                End If
            End With
            With plots.Wmf(3)
                If .NumPlots > 0 Then
                    _heResult.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(1210700), 2, 79, 1, .WmfName, _sectionCount, _messageTexts, _rulers, _sectionLists, _heResult)
                End If
            End With
            With plots.Wmf(4)
                If .NumPlots > 0 Then
                    _heResult.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(.NumPlots, StringTable.ReadString(1210743), 2, 79, 1, .WmfName, _sectionCount, _messageTexts, _rulers, _sectionLists, _heResult)
                End If
            End With
        End Sub

    End Class
End Namespace
