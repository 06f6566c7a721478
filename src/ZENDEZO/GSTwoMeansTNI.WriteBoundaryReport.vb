' Writes one staged boundary table into the report being built through AutoReportModule, or a
' short title-and-message block when _outputMode is not zero. In table mode a single pass over
' stages 1 to StageCount writes the title, the name lines and the column header rows on the first
' pass, then one seven-cell row per stage. The layout branch comes from _looks(0).GSDesign, while
' the numbers come from _looks(DesignNum) through its BE or BH members. Each row is built in the
' shared _rowValues buffer, which is re-created every stage. Numeric cells become text through
' ListSamples.FormatNumberValue with one of four format fields, and the ByRef counter xT returns
' the number of rows written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

    ''' <summary>
    ''' TailState picks the title, the name lines and, for most layouts, which boundary series fills
    ''' the rows. Values from 0 to 3 are handled; anything else writes no title or name line.
    ''' DesignNum selects the _looks entry whose data is printed and marks the rows that lie past
    ''' it. In table mode xT is reset and, on return, holds the count of stage rows appended:
    ''' StageCount, or 0 when StageCount is below 1.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal TailState As Integer, ByVal DesignNum As Integer, ByRef xT As Integer)
        Dim l As Integer
        Dim i As Integer
        Dim Cols1() As String
        Dim Cols2() As String
        Dim Cols3() As String
        Dim Cols4() As String

        ' Any non-zero _outputMode skips the table and takes the message branch below; the final
        ' layout call runs in either case.
        If _outputMode = 0 Then

            ' l and xT both start at zero so that the header block is emitted on the first stage
            ' only.
            l = 0
            ' xT also serves as the row counter handed back to the caller through ByRef.
            xT = 0

            ' Stage 0 of the cumulative lower-spend series of the printed design is forced to zero
            ' before any row is built. The loop starts at stage 1, so this entry is not itself
            ' shown in the table; the assignment changes state held in _looks.
            _looks(DesignNum).BE.LoSpentCum(0) = 0.0#

            ' One iteration per stage; with StageCount = 3 the loop writes the header once and
            ' then three data rows.
            For i = 1 To StageCount
                ' True only on the first pass: l becomes 1 just below and xT is incremented on
                ' every pass, so from stage 2 on both are non-zero. Or evaluates both sides here,
                ' which only costs two integer comparisons.
                If xT = 0 Or l = 0 Then

                    ' Setting l at once keeps the header from being written again on the next
                    ' stage.
                    l = 1

                    ' Title text depends on TailState and always ends with the design number; for
                    ' example, DesignNum = 2 appends "2" to the chosen string.
                    Select Case TailState
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & DesignNum.ToString(), 0, _heType)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & DesignNum.ToString(), 0, _heType)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & DesignNum.ToString(), 0, _heType)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & DesignNum.ToString(), 0, _heType)
                    End Select

                    ' The stored _previousValue is printed once under the title, formatted with
                    ' the same _powerFormat that the spent columns use.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_previousValue, _powerFormat), 0, _heType, 3)

                    ' Name lines come from _looks(0), not _looks(DesignNum). TailState 0 and 1
                    ' print the BE name under different labels, 2 prints the BH name, and 3 prints
                    ' both, BE first under the same label as TailState 1.
                    Select Case TailState
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _heType, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _heType, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _heType, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _heType, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _heType, 3)
                    End Select

                    ' Four header rows are prepared. Each array has 13 slots, but only indices 0
                    ' to 6 are passed on, matching the seven cells of each data row. Several cells
                    ' reuse the same string-table entry.
                    Cols1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}

                    Cols2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}

                    Cols3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}

                    Cols4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The first header row is written only for layouts 2, 3, 5, 6, 8 and 9.
                    ' Layouts 1, 4 and 7 get a three-row header built from the remaining arrays.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(Cols1(0), 0, Cols1(1), 0, Cols1(2), 0, Cols1(3), 0, Cols1(4), 0, Cols1(5), 0, Cols1(6), 0, _heType)

                    End Select

                    ' These three header rows are written for every layout, in this fixed order,
                    ' directly above the first data row.
                    AutoReportModule.Invoke(Cols2(0), 0, Cols2(1), 0, Cols2(2), 0, Cols2(3), 0, Cols2(4), 0, Cols2(5), 0, Cols2(6), 0, _heType)
                    AutoReportModule.Invoke(Cols3(0), 0, Cols3(1), 0, Cols3(2), 0, Cols3(3), 0, Cols3(4), 0, Cols3(5), 0, Cols3(6), 0, _heType)
                    AutoReportModule.Invoke(Cols4(0), 0, Cols4(1), 0, Cols4(2), 0, Cols4(3), 0, Cols4(4), 0, Cols4(5), 0, Cols4(6), 0, _heType)

                End If

                ' ReDim without Preserve replaces the buffer with 11 empty entries on every stage,
                ' so no value from the previous row can carry over. Cells that no branch below
                ' fills are passed on as Nothing.
                ReDim _rowValues(10)

                ' Column 0 is the stage number as text.
                _rowValues(0) = i.ToString()

                ' Stages beyond DesignNum get a string-table suffix. Example: StageCount = 4 and
                ' DesignNum = 2 gives plain labels for stages 1 and 2 and suffixed labels for 3
                ' and 4. The footer written after the loop depends on the same comparison.
                If (i > DesignNum) Then
                    _rowValues(0) = _rowValues(0) & StringTable.ReadString(1122314)
                End If

                ' The layout code from _looks(0) decides which series of _looks(DesignNum) fill
                ' columns 1 to 6. Every filled branch follows one pattern: column 1 is
                ' InfoPropsAct with _propsFormat, and columns 2 and 3 are incremental and
                ' cumulative spend with _powerFormat. Column 4 is NominalLevel with ResultSummary,
                ' and columns 5 and 6 are incremental and cumulative percentages with StatusText.
                ' A GSDesign value outside 1 to 9 leaves columns 1 to 6 empty.
                Select Case _looks(0).GSDesign 'Create Condensed Table Tab 4
                    ' Layout 1 always shows the BE lower series, whatever the TailState or test
                    ' direction.
                    Case 1

                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentInc(i), _powerFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentCum(i), _powerFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctInc(i), StatusText)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctCum(i), StatusText)

                    ' Layout 2 always shows the BE total series, whatever the TailState or test
                    ' direction.
                    Case 2

                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentInc(i), _powerFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentCum(i), _powerFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctInc(i), StatusText)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctCum(i), StatusText)

                    ' Layout 3 branches first on the BE test direction and then on TailState.
                    ' Directions other than 0 and 1, and TailState 0, leave the value columns
                    ' empty.
                    Case 3

                        ' Direction 1 pairs BE with its upper series and BH with its lower series.
                        ' Direction 0 below swaps them: BE lower and BH upper.
                        Select Case _looks(DesignNum).BE.TestDirection
                            Case 1

                                ' TailState 1 reads every field of the row from BE and TailState 2
                                ' reads every field from BH, NominalLevel included.
                                Select Case TailState
                                    Case 1

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentPctCum(i), StatusText)

                                    Case 2

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentPctCum(i), StatusText)

                                    ' TailState 3 reads the BE total series, and column 4 does not
                                    ' use NominalLevel here.
                                    Case 3

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentCum(i), _powerFormat)
                                        ' Column 4 carries a fixed string-table label on stage 1
                                        ' only. Stage 2 and all later stages leave it blank, so
                                        ' both remaining branches give the same empty string.
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctCum(i), StatusText)

                                End Select

                            ' Same TailState split as direction 1 but with the opposite tail on
                            ' each side: BE lower for TailState 1 and BH upper for TailState 2.
                            ' TailState 3 matches the direction 1 case.
                            Case 0

                                Select Case TailState
                                    Case 1

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctCum(i), StatusText)

                                    Case 2

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentPctCum(i), StatusText)

                                    Case 3

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentCum(i), _powerFormat)
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctCum(i), StatusText)

                                End Select

                        End Select

                    ' Layouts 4 and 7 fill values only for TailState 0, using the BE upper series
                    ' for direction 1 and the BE lower series for direction 0. Any other TailState
                    ' or direction leaves columns 1 to 6 empty, but the stage label is still
                    ' written.
                    Case 4, 7
                        Select Case _looks(DesignNum).BE.TestDirection
                            Case 1
                                Select Case TailState
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentPctCum(i), StatusText)

                                End Select

                            Case 0
                                Select Case TailState
                                    Case 0

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctCum(i), StatusText)

                                End Select

                        End Select

                    ' Layouts 5 and 8 always show the BE total series, with NominalLevel in column
                    ' 4 on every stage, unlike the TailState 3 branches of layouts 3, 6 and 9.
                    Case 5, 8

                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentInc(i), _powerFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentCum(i), _powerFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctInc(i), StatusText)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctCum(i), StatusText)

                    ' Layouts 6 and 9 repeat the layout 3 mapping branch for branch. Direction and
                    ' TailState pick BE or BH and the upper, lower or total series, with the
                    ' stage-1-only label in column 4 for TailState 3.
                    Case 6, 9

                        Select Case _looks(DesignNum).BE.TestDirection
                            Case 1

                                Select Case TailState
                                    Case 1

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.HiSpentPctCum(i), StatusText)

                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.LoSpentPctCum(i), StatusText)

                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentCum(i), _powerFormat)
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctCum(i), StatusText)

                                End Select
                            Case 0

                                Select Case TailState
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.LoSpentPctCum(i), StatusText)

                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentCum(i), _powerFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.NominalLevel(i), ResultSummary)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BH.HiSpentPctCum(i), StatusText)

                                    Case 3

                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(DesignNum).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentInc(i), _powerFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentCum(i), _powerFormat)
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctInc(i), StatusText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(DesignNum).BE.TotSpentPctCum(i), StatusText)

                                End Select

                        End Select

                End Select

                ' Incremented on every pass, so the header test above is false from the second
                ' stage on. When the loop ends, xT equals the number of rows appended.
                xT = xT + 1

                ' Only cells 0 to 6 of the 11-entry buffer reach the report; entries 7 to 10 are
                ' never assigned and never passed.
                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _heType, "", 0)

            Next

            ' The footer appears exactly when at least one stage label got the suffix above,
            ' because a stage i > DesignNum exists in 1 to StageCount only when DesignNum <
            ' StageCount.
            If DesignNum < StageCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _heType, 0)

            End If

        Else
            ' Message mode writes a fixed title, an empty line and one string-table line instead
            ' of the table. xT is not assigned in this branch, so the caller's variable keeps
            ' whatever value it had.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _heType)
            AutoReportModule.AppendFormattedNumber("", 0, _heType, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _heType, 3)
        End If

        ' Both branches end with this one layout call on _heType using fixed arguments, so any
        ' change here affects the table and the message block alike.
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
