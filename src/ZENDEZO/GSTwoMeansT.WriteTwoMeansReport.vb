' Builds one section of a staged two-means report into _report, in one of two modes. In table mode
' it writes a title, explanatory lines and up to four heading rows, then one row for each stage
' from 1 to MaxStageIndex, with values taken from the group that GrpNum selects. Three switches,
' read in a fixed nesting, choose the columns: GSDesign of _looks(0), then TestDirection of the
' selected group's BE, then the HistoryType argument. Each row is built in the RowBuffer member,
' its cells are formatted through ListSamples.FormatNumberValue, and it is appended through
' AutoReportModule. In overview mode only a short title block is written, and both modes finish
' with the same ApplyKeepTogetherLayout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' Table mode writes to the data as well as to the report: it sets LoSpentCum(0) of the group's
    ''' BE before any row is formatted. HistoryType chooses the title and which boundary, BE or BH,
    ''' low, high or total, feeds the rows. GrpNum indexes _looks and marks the stages that come
    ''' after it. RowNum is reset to 0 and returns the number of rows appended, while overview mode
    ''' leaves it as the caller passed it.
    ''' </summary>
    Private Sub WriteTwoMeansReport(ByVal HistoryType As Integer, ByVal GrpNum As Integer, ByRef RowNum As Integer)

        Dim I As Integer
        Dim J As Integer
        ' Each heading array holds thirteen slots, but only indices 0 to 6 reach the report,
        ' matching the seven cells written per data row.
        Dim chips(12) As String
        Dim chipsH0(12) As String
        Dim chipsH1(12) As String
        Dim chipsH0Lo(12) As String

        ' Any nonzero _reportMode takes the overview branch, which skips the stage table, the
        ' footer and the RowNum reset.
        If _reportMode = 0 Then

            I = 0
            RowNum = 0

            'Record cumulative spent at start
            _looks(GrpNum).BE.LoSpentCum(0) = 0
            ' The stage loop always runs to MaxStageIndex, even when GrpNum is smaller, so later
            ' stages still appear with a marker. If MaxStageIndex is below 1 the body never runs,
            ' and no title, headings or rows are written.
            For J = 1 To MaxStageIndex
                If RowNum = 0 Or I = 0 Then

                    'Put header info into the report
                    I = 1
                    ' Only HistoryType 0 to 3 produce a title. Each one appends GrpNum to its own
                    ' string, so group 2 with HistoryType 1 gets that title followed by "2". Any
                    ' other value leaves the section without a title line.
                    Select Case HistoryType
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & GrpNum.ToString, 0, _report)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & GrpNum.ToString, 0, _report)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & GrpNum.ToString, 0, _report)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & GrpNum.ToString, 0, _report)
                    End Select

                    'Insert the explanatory text
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_accumulatedValue, PowerFormat), 0, _report, 3)

                    'H0 test
                    Select Case HistoryType
                        ' The test descriptions always take their names from _looks(0), not from
                        ' the group being tabulated, so every group's section names the same
                        ' boundaries.
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _report, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)
                        ' HistoryType 3 writes two description lines, one naming the BE boundary
                        ' and one naming the BH boundary. The other three cases write a single
                        ' line each.
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)
                    End Select

                    'The Histories table
                    chips(0) = StringTable.ReadString(525666)
                    ' The first heading row reuses one string for cells 1, 2, 3 and 5, so several
                    ' columns carry the same label in that row.
                    chips(1) = StringTable.ReadString(294841)
                    chips(2) = StringTable.ReadString(294841)
                    chips(3) = StringTable.ReadString(294841)
                    chips(4) = StringTable.ReadString(1122165)
                    chips(5) = StringTable.ReadString(294841)
                    chips(6) = StringTable.ReadString(941689)
                    ' Slots 7 to 12 are set to empty strings but are never passed on; only cells 0
                    ' to 6 reach AutoReportModule.Invoke below.
                    chips(7) = ""
                    chips(8) = ""
                    chips(9) = ""
                    chips(10) = ""
                    chips(11) = ""
                    chips(12) = ""

                    ' The second heading row has the same shape as the first, differing in cells
                    ' 4, 5 and 6.
                    chipsH0(0) = StringTable.ReadString(525666)
                    chipsH0(1) = StringTable.ReadString(294841)
                    chipsH0(2) = StringTable.ReadString(294841)
                    chipsH0(3) = StringTable.ReadString(294841)
                    chipsH0(4) = StringTable.ReadString(1122186)
                    chipsH0(5) = StringTable.ReadString(1123190)
                    chipsH0(6) = StringTable.ReadString(1123213)
                    chipsH0(7) = ""
                    chipsH0(8) = ""
                    chipsH0(9) = ""
                    chipsH0(10) = ""
                    chipsH0(11) = ""
                    chipsH0(12) = ""

                    ' The third heading row shares its first cell with the two rows above and
                    ' fills cells 1 to 6 from its own strings.
                    chipsH1(0) = StringTable.ReadString(525666)
                    chipsH1(1) = StringTable.ReadString(193437)
                    chipsH1(2) = StringTable.ReadString(193460)
                    chipsH1(3) = StringTable.ReadString(1123213)
                    chipsH1(4) = StringTable.ReadString(1122228)
                    chipsH1(5) = StringTable.ReadString(193460)
                    chipsH1(6) = StringTable.ReadString(1123190)
                    chipsH1(7) = ""
                    chipsH1(8) = ""
                    chipsH1(9) = ""
                    chipsH1(10) = ""
                    chipsH1(11) = ""
                    chipsH1(12) = ""

                    ' The fourth heading row starts with a different first cell and repeats one
                    ' string in cells 2 and 5 and another in cells 3 and 6.
                    chipsH0Lo(0) = StringTable.ReadString(193426)
                    chipsH0Lo(1) = StringTable.ReadString(1122249)
                    chipsH0Lo(2) = StringTable.ReadString(1123236)
                    chipsH0Lo(3) = StringTable.ReadString(193460)
                    chipsH0Lo(4) = StringTable.ReadString(1123259)
                    chipsH0Lo(5) = StringTable.ReadString(1123236)
                    chipsH0Lo(6) = StringTable.ReadString(193460)
                    chipsH0Lo(7) = ""
                    chipsH0Lo(8) = ""
                    chipsH0Lo(9) = ""
                    chipsH0Lo(10) = ""
                    chipsH0Lo(11) = ""
                    chipsH0Lo(12) = ""

                    'insert the table headings
                    Select Case _looks(0).GSDesign
                        ' The first heading row is added only for designs 2, 3, 5, 6, 8 and 9 of
                        ' _looks(0). Designs 1, 4 and 7 start directly with the second heading
                        ' row.
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(chips(0), 0, chips(1), 0, chips(2), 0, chips(3), 0, chips(4), 0, chips(5), 0, chips(6), 0, _report)
                    End Select

                    ' The remaining three heading rows are written for every design, in a fixed
                    ' order, before the first data row.
                    AutoReportModule.Invoke(chipsH0(0), 0, chipsH0(1), 0, chipsH0(2), 0, chipsH0(3), 0, chipsH0(4), 0, chipsH0(5), 0, chipsH0(6), 0, _report)

                    AutoReportModule.Invoke(chipsH1(0), 0, chipsH1(1), 0, chipsH1(2), 0, chipsH1(3), 0, chipsH1(4), 0, chipsH1(5), 0, chipsH1(6), 0, _report)

                    AutoReportModule.Invoke(chipsH0Lo(0), 0, chipsH0Lo(1), 0, chipsH0Lo(2), 0, chipsH0Lo(3), 0, chipsH0Lo(4), 0, chipsH0Lo(5), 0, chipsH0Lo(6), 0, _report)
                End If

                'Form the row that goes into the report
                ReDim RowBuffer(10)
                ' The ReDim without Preserve resizes RowBuffer, a member shared outside this
                ' method, to eleven slots and resets each one to its default. Any cell that no
                ' branch below fills is therefore passed on unset instead of carrying the previous
                ' stage's value. Only slots 0 to 6 are read when the row is appended.
                RowBuffer(0) = J.ToString
                ' Stages past GrpNum get a suffix on their number. With GrpNum = 3 and
                ' MaxStageIndex = 5, rows 1 to 3 show "1", "2" and "3", while rows 4 and 5 show
                ' their number followed by the suffix string.
                If J > GrpNum Then RowBuffer(0) &= StringTable.ReadString(1122314)

                ' The design switch reads _looks(0), but every value comes from _looks(GrpNum), so
                ' the layout follows group 0 while the numbers follow the chosen group. A design
                ' outside 1 to 9 leaves cells 1 to 6 unset, and the row then shows only the stage
                ' number.
                Select Case _looks(0).GSDesign
                    ' Design 1 ignores both HistoryType and TestDirection and always shows the BE
                    ' low-side spending: the increment, the cumulative value, the nominal level
                    ' and both percentages.
                    Case 1
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentInc(J), PowerFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentCum(J), PowerFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctInc(J), _localeName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctCum(J), _localeName)
                    ' Design 2 also ignores HistoryType and TestDirection but uses the BE total
                    ' spending columns in place of the low-side ones.
                    Case 2
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentInc(J), PowerFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentCum(J), PowerFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctInc(J), _localeName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctCum(J), _localeName)

                    ' Design 3 picks the columns by the group's test direction and then by
                    ' HistoryType. HistoryType 0 has no case here, so for design 3 every data row
                    ' keeps only its stage number.
                    Case 3
                        ' Only direction values 1 and 0 are handled. Any other value falls
                        ' through, which leaves cells 1 to 6 unset.
                        Select Case _looks(GrpNum).BE.TestDirection
                            Case 1
                                Select Case HistoryType
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        ' With direction 1 and HistoryType 1, the BE high-side
                                        ' spending fills the row.
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentPctCum(J), _localeName)
                                    ' With direction 1, HistoryType 2 reads the low side of BH,
                                    ' the opposite side from the BE high side used just above.
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentPctCum(J), _localeName)
                                    ' HistoryType 3 shows the BE total spending. The nominal level
                                    ' column is replaced by a fixed text on stage 1 and left blank
                                    ' on every later stage.
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentCum(J), PowerFormat)
                                        Select Case J
                                            Case 1
                                                ' The Case 2 and Case Else branches both blank the
                                                ' cell, so only J = 1 ever shows text in column 4
                                                ' under HistoryType 3.
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select

                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctCum(J), _localeName)
                                End Select
                            ' Direction 0 mirrors direction 1. HistoryType 1 switches to the BE
                            ' low side, and HistoryType 2 switches to the BH high side.
                            Case 0
                                Select Case HistoryType
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctCum(J), _localeName)
                                    ' Here the sides swap relative to direction 1: the BH
                                    ' high-side spending is shown, paired with the BE low side
                                    ' used for HistoryType 1.
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentPctCum(J), _localeName)
                                    ' HistoryType 3 is the same under either direction, with BE
                                    ' total spending and column 4 filled only on stage 1.
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentCum(J), PowerFormat)
                                        Select Case J
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select

                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctCum(J), _localeName)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill rows only when HistoryType is 0. With HistoryType 1, 2
                    ' or 3, the rows keep just the stage number, although the title and headings
                    ' are still written.
                    Case 4, 7
                        Select Case _looks(GrpNum).BE.TestDirection
                            Case 1
                                Select Case HistoryType
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        ' For direction 1 the BE high-side spending is shown.
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentPctCum(J), _localeName)
                                End Select
                            Case 0
                                Select Case HistoryType
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        ' For direction 0 the BE low-side spending is shown, with
                                        ' the same column order and the same formats as the
                                        ' direction 1 case.
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctCum(J), _localeName)
                                End Select
                        End Select

                    ' Designs 5 and 8 always show the BE total spending, whatever HistoryType and
                    ' TestDirection hold.
                    Case 5, 8
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentInc(J), PowerFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentCum(J), PowerFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctInc(J), _localeName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctCum(J), _localeName)

                    ' Designs 6 and 9 follow exactly the same direction and HistoryType mapping as
                    ' design 3, including the unhandled HistoryType 0.
                    Case 6, 9
                        Select Case _looks(GrpNum).BE.TestDirection
                            Case 1
                                Select Case HistoryType
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        ' With direction 1, HistoryType 1 again uses the BE high
                                        ' side, and HistoryType 2 below uses the BH low side.
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.HiSpentPctCum(J), _localeName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.LoSpentPctCum(J), _localeName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentCum(J), PowerFormat)
                                        ' As in design 3, column 4 carries the fixed text only on
                                        ' the first stage.
                                        Select Case J
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select

                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctCum(J), _localeName)
                                    ' The empty Case Else makes HistoryType 0 and any value above
                                    ' 3 leave cells 1 to 6 unset.
                                    Case Else
                                End Select
                            Case 0
                                Select Case HistoryType
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        ' With direction 0 the sides flip: BE low for HistoryType
                                        ' 1 and BH high for HistoryType 2.
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.LoSpentPctCum(J), _localeName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentCum(J), PowerFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.NominalLevel(J), _resultText)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BH.HiSpentPctCum(J), _localeName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(GrpNum).InfoPropsAct(J), ValFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentInc(J), PowerFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentCum(J), PowerFormat)
                                        Select Case J
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select

                                        ' The percentage columns use the same _localeName format
                                        ' argument as in every other branch, so all rows format
                                        ' their percentages alike.
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctInc(J), _localeName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(GrpNum).BE.TotSpentPctCum(J), _localeName)
                                    Case Else
                                End Select
                            ' A direction other than 0 or 1 matches this empty branch, and the row
                            ' is appended with only its stage cell set.
                            Case Else
                        End Select
                End Select

                'Insert the new row into the report
                RowNum += 1
                ' RowNum is incremented just before this call, so after the loop it equals
                ' MaxStageIndex. Only cells 0 to 6 are passed. After the loop, a footer note is
                ' added when GrpNum is less than MaxStageIndex, to flag that some rows lie beyond
                ' the group.
                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, _report, "", 0)
            Next J

            'If not the full table is shown, make that clear.
            If GrpNum < MaxStageIndex Then AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _report, 0)

        Else
            ' Overview mode writes no stage rows, does not reset RowNum and does not write
            ' LoSpentCum(0).
            Dim AnOverviewNum As Integer = 0

            AnOverviewNum = 1

            'Put header info into the Overview
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _report)
            ' An empty line is appended before the explanatory text, to separate it from the
            ' title.
            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _report, 3)

        End If

        ' Both modes reach this layout call, so the keep-together block settings apply to the
        ' table and to the overview alike. All the margin and spacing arguments are fixed literals
        ' here.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
