' Writes one run's spending table to the shared report state `_reportState` through
' `AutoReportModule`, or writes a short title-only block instead. When `ReportMode` is 0, one
' header block is emitted first: a title picked by `unit`, the value of `_probeValue`, the
' boundary names and up to four heading rows. After that, one seven-cell row per look is emitted,
' with every value taken from `Looks(run)`. The design code that decides which heading rows and
' which spending series appear is read from `Looks(0)`. The test direction that picks between the
' Lo and Hi series is read from `Looks(run).BE`. Both branches end with the same keep-together
' layout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

#Region "Output Procedures"

    ''' <summary>
    ''' `unit` picks the title, the boundary names and the spending series for designs 3, 4, 6, 7
    ''' and 9. `run` is both the index into `Looks` and the cutoff for marking later looks. `io` is
    ''' ByRef, so after the table branch the caller gets the number of data rows appended, which is
    ''' `NumLooks`, or 0 when `NumLooks` is below 1.
    ''' </summary>
    Private Sub WriteDesignRows(ByVal unit As Integer, ByVal run As Integer, ByRef io As Integer)
        Dim i As Integer, u As Integer, j As Integer
        ' Each of these four heading rows is sized to 13 entries, but only entries 0 through 6 are
        ' ever passed on, matching the seven cells of each data row.
        Dim s2() As String, s3() As String, s4() As String, s5() As String
        ' Any nonzero `ReportMode` skips the table and takes the title-only branch below. In that
        ' branch `io` is left exactly as the caller passed it.
        If ReportMode = 0 Then
            i = 0
            ' Resetting `io` together with `i` guarantees that the header condition below holds on
            ' the first pass through the loop.
            io = 0
            ' Writes into the stored data of `Looks(run)`, not only into the report, so running
            ' this output routine changes `BE.LoSpentCum` for that run. Entry 0 is never printed,
            ' because the loop reads from index 1 upward.
            Looks(run).BE.LoSpentCum(0) = 0.0
            ' Looks are numbered from 1. If `NumLooks` is 0 or negative, the loop body never runs,
            ' so no header and no rows are written and `io` stays 0.
            For j = 1 To NumLooks
                ' Both counters are 0 only on the first pass. After that `i` is 1 and `io` is at
                ' least 1, so the header block is written exactly once per call, just before the
                ' row for look 1. `Or` evaluates both sides, which is harmless here because both
                ' are plain integers.
                If io = 0 Or i = 0 Then
                    i = 1
                    ' Picks one of four title strings, each followed by the run number. A `unit`
                    ' outside 0 to 3 gets no title line but still gets the rest of the header.
                    Select Case unit
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & run.ToString, 0, _reportState)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & run.ToString, 0, _reportState)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & run.ToString, 0, _reportState)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & run.ToString, 0, _reportState)
                    End Select
                    ' This header line is the same for every `unit`: `_probeValue` formatted with
                    ' `_powerKey`, the same format key used later for the spent-increment and
                    ' cumulative columns.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_probeValue, _powerKey), 0, _reportState, 3)
                    ' Units 0 and 1 name only the `BE` boundary, with different labels. Unit 2
                    ' names only `BH`, and unit 3 names both, using the unit 1 label for `BE`. The
                    ' names always come from `Looks(0)`, not from `Looks(run)`.
                    Select Case unit
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Looks(0).BE.Name, 0, _reportState, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, _reportState, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, _reportState, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, _reportState, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, _reportState, 3)
                    End Select
                    ' `s2` is the optional top heading row. It is emitted only for some design
                    ' codes (see the `Select` below), so tables for the other designs start
                    ' directly at `s3`.
                    ReDim s2(12)
                    s2(0) = StringTable.ReadString(525666)
                    s2(1) = StringTable.ReadString(294841)
                    s2(2) = StringTable.ReadString(294841)
                    s2(3) = StringTable.ReadString(294841)
                    s2(4) = StringTable.ReadString(1122165)
                    s2(5) = StringTable.ReadString(294841)
                    s2(6) = StringTable.ReadString(941689)
                    s2(7) = ""
                    s2(8) = ""
                    s2(9) = ""
                    s2(10) = ""
                    s2(11) = ""
                    s2(12) = ""
                    ' `s3`, `s4` and `s5` together form the three-line column heading written for
                    ' every design. Reading down one index across the three arrays gives the
                    ' stacked label of that column.
                    ReDim s3(12)
                    s3(0) = StringTable.ReadString(525666)
                    s3(1) = StringTable.ReadString(294841)
                    s3(2) = StringTable.ReadString(294841)
                    s3(3) = StringTable.ReadString(294841)
                    s3(4) = StringTable.ReadString(1122186)
                    s3(5) = StringTable.ReadString(1123190)
                    s3(6) = StringTable.ReadString(1123213)
                    s3(7) = ""
                    s3(8) = ""
                    s3(9) = ""
                    s3(10) = ""
                    s3(11) = ""
                    s3(12) = ""
                    ReDim s4(12)
                    s4(0) = StringTable.ReadString(525666)
                    s4(1) = StringTable.ReadString(193437)
                    s4(2) = StringTable.ReadString(193460)
                    s4(3) = StringTable.ReadString(1123213)
                    s4(4) = StringTable.ReadString(1122228)
                    s4(5) = StringTable.ReadString(193460)
                    s4(6) = StringTable.ReadString(1123190)
                    s4(7) = ""
                    s4(8) = ""
                    s4(9) = ""
                    s4(10) = ""
                    s4(11) = ""
                    s4(12) = ""
                    ReDim s5(12)
                    s5(0) = StringTable.ReadString(193426)
                    s5(1) = StringTable.ReadString(1122249)
                    s5(2) = StringTable.ReadString(1123236)
                    s5(3) = StringTable.ReadString(193460)
                    s5(4) = StringTable.ReadString(1123259)
                    s5(5) = StringTable.ReadString(1123236)
                    s5(6) = StringTable.ReadString(193460)
                    s5(7) = ""
                    s5(8) = ""
                    s5(9) = ""
                    s5(10) = ""
                    s5(11) = ""
                    s5(12) = ""

                    ' The design code is read from `Looks(0)`, the same source used for the row
                    ' layout further down. Codes 2, 3, 5, 6, 8 and 9 get the extra top heading
                    ' line; code 1, codes 4 and 7, and any other code start with `s3`.
                    Select Case Looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(s2(0), 0, s2(1), 0, s2(2), 0, s2(3), 0, s2(4), 0, s2(5), 0, s2(6), 0, _reportState)
                    End Select
                    ' These three heading rows are appended in this fixed order on every table,
                    ' after the optional `s2` row.
                    AutoReportModule.Invoke(s3(0), 0, s3(1), 0, s3(2), 0, s3(3), 0, s3(4), 0, s3(5), 0, s3(6), 0, _reportState)
                    AutoReportModule.Invoke(s4(0), 0, s4(1), 0, s4(2), 0, s4(3), 0, s4(4), 0, s4(5), 0, s4(6), 0, _reportState)
                    AutoReportModule.Invoke(s5(0), 0, s5(1), 0, s5(2), 0, s5(3), 0, s5(4), 0, s5(5), 0, s5(6), 0, _reportState)
                End If
                ' `ReDim` without `Preserve` gives a fresh array for every look. Any cell a branch
                ' below does not assign is therefore `Nothing`, not a value left over from the
                ' previous look.
                ReDim _rowValues(10)
                _rowValues(0) = j.ToString
                ' Looks numbered above `run` get an extra string appended to their number. For
                ' example, with `NumLooks` = 4 and `run` = 2, rows 3 and 4 are marked and rows 1
                ' and 2 are not.
                If j > run Then
                    _rowValues(0) &= StringTable.ReadString(1122314)
                End If
                ' Every branch fills the same column roles. Cell 1 is `InfoPropsAct`; cells 2 and
                ' 3 are the incremental and cumulative spent values (format `_powerKey`); cell 4
                ' is `NominalLevel` (format `_unitText`); cells 5 and 6 are the incremental and
                ' cumulative percentages (format `_authorText`). Only which series and which
                ' boundary feed them changes. A code not listed here leaves cells 1 to 6 as
                ' `Nothing`.
                Select Case Looks(0).GSDesign
                    ' Design 1 always shows the `BE` Lo series, whatever `unit` and
                    ' `TestDirection` are.
                    Case 1
                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentInc(j), _powerKey)
                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentCum(j), _powerKey)
                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctInc(j), _authorText)
                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctCum(j), _authorText)
                    ' Design 2, like designs 5 and 8 further down, always shows the `BE` Tot
                    ' series and ignores `unit` and direction.
                    Case 2
                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentInc(j), _powerKey)
                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentCum(j), _powerKey)
                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctInc(j), _authorText)
                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctCum(j), _authorText)
                    ' Design 3 uses the same branches as designs 6 and 9: direction selects Hi or
                    ' Lo, and `unit` selects `BE`, `BH` or the Tot series. `unit` 0 matches no
                    ' inner case, so for these designs only the look number is filled.
                    Case 3
                        ' The direction comes from `Looks(run).BE`, while the design code comes
                        ' from `Looks(0)`. Any direction other than 0 or 1 matches no case, and
                        ' cells 1 to 6 stay `Nothing`.
                        Select Case Looks(run).BE.TestDirection
                            Case 1
                                ' With direction 1, unit 1 reads the Hi series of `BE` while unit
                                ' 2 reads the Lo series of `BH`. The direction 0 branch below
                                ' swaps this, giving `BE` Lo and `BH` Hi.
                                Select Case unit
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentPctCum(j), _authorText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BH.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentPctCum(j), _authorText)
                                    ' Unit 3 shows the combined Tot series of `BE`. There is no
                                    ' single nominal level for it, so cell 4 carries a fixed
                                    ' string on look 1 only.
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentCum(j), _powerKey)
                                        ' Only look 1 gets text in cell 4. Look 2 and every later
                                        ' look get an empty string, so the label appears once at
                                        ' the top of the column.
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctCum(j), _authorText)
                                End Select
                            ' Mirror of the direction 1 branch above, with Lo and Hi swapped for
                            ' each boundary. Unit 3 is identical in both directions, because the
                            ' Tot series does not depend on direction.
                            Case 0
                                Select Case unit
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctCum(j), _authorText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BH.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentPctCum(j), _authorText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentCum(j), _powerKey)
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctCum(j), _authorText)
                                End Select
                        End Select
                    ' Designs 4 and 7 handle only `unit` 0 and only the `BE` boundary, with
                    ' direction choosing Hi or Lo. Units 1 to 3 fall through every inner case,
                    ' leaving only the look number in the row.
                    Case 4, 7
                        ' As in design 3, the direction comes from `Looks(run)`. Direction 1 gives
                        ' the Hi columns and direction 0 the Lo columns.
                        Select Case Looks(run).BE.TestDirection
                            Case 1
                                Select Case unit
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentPctCum(j), _authorText)
                                End Select
                            Case 0
                                Select Case unit
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctCum(j), _authorText)
                                End Select
                        End Select
                    ' Designs 5 and 8 always show the `BE` Tot series with a per-look nominal
                    ' level, unlike the unit 3 rows of designs 3, 6 and 9, where cell 4 is a
                    ' one-off label.
                    Case 5, 8
                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentInc(j), _powerKey)
                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentCum(j), _powerKey)
                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctInc(j), _authorText)
                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctCum(j), _authorText)
                    ' Designs 6 and 9 take exactly the same unit and direction paths as design 3.
                    ' Any change to one of these blocks has to be repeated in the other to keep
                    ' the tables consistent.
                    Case 6, 9
                        Select Case Looks(run).BE.TestDirection
                            Case 1
                                Select Case unit
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.HiSpentPctCum(j), _authorText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BH.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BH.LoSpentPctCum(j), _authorText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentCum(j), _powerKey)
                                        ' Same one-off label as in design 3: text in cell 4 on
                                        ' look 1 only, and empty on look 2 and after.
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctCum(j), _authorText)
                                End Select
                            Case 0
                                Select Case unit
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BE.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.LoSpentPctCum(j), _authorText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentCum(j), _powerKey)
                                        _rowValues(4) = ListSamples.FormatNumberValue(Looks(run).BH.NominalLevel(j), _unitText)
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BH.HiSpentPctCum(j), _authorText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(Looks(run).InfoPropsAct(j), _propsActSuffix)
                                        _rowValues(2) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentInc(j), _powerKey)
                                        _rowValues(3) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentCum(j), _powerKey)
                                        Select Case j
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = ""
                                            Case Else
                                                _rowValues(4) = ""
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctInc(j), _authorText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(Looks(run).BE.TotSpentPctCum(j), _authorText)
                                End Select
                        End Select
                End Select
                ' Counting before the append means `io` is already nonzero after the first row,
                ' which turns off the header condition for every later look.
                io += 1
                ' Only cells 0 to 6 are passed on, although `_rowValues` has 11 entries. A row is
                ' appended for every look, even when a branch left some of its cells as `Nothing`.
                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _reportState, "", 0)
            Next j
            ' The footer is added exactly when at least one row was marked as beyond `run`. For
            ' example, `run` = 2 with `NumLooks` = 4 gives marked rows and a footer, while `run` =
            ' 4 gives neither.
            If run < NumLooks Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _reportState, 0)
            End If
        Else
            u = 0
            u = 1
            ' The non-table branch writes a title and two text lines through overloads that take
            ' no value argument. It does not touch `Looks`, `_rowValues` or `io`.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _reportState)
            AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _reportState, 3)
        End If
        ' Runs after either branch, so the table and the title-only block both get the same
        ' centred keep-together layout, applied to everything appended to `_reportState` by this
        ' call.
        AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
#End Region

End Class
End Namespace
