' Writes one look table into the shared _report for the look selected by InfoIndex, or a short
' notice when DetailLevel is not zero. In table mode a title, a spent figure, boundary names and
' three or four header lines are emitted once, then each look 1 to _lookCount gets one seven-cell
' row built in _rowBuffer. The cells come from the BE or BH boundary data of _looks(InfoIndex),
' picked by the design code of _looks(0), the test direction and TestIndex. Both branches end by
' applying the same keep-together layout to _report, so any content must be added before that
' call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

    ''' <summary>
    ''' TestIndex picks the title and boundary columns, InfoIndex picks which _looks entry supplies
    ''' the row data and where the row marking starts, and T returns the number of rows written. T
    ''' is changed only when DetailLevel is 0; otherwise the caller's value is left as it was.
    ''' </summary>
    Private Sub FillOutputTables(ByVal TestIndex As Integer,
                                 ByVal InfoIndex As Integer,
                                 ByRef T As Integer)


        ' i is a first-pass flag: it starts at 0 and becomes 1 once the header block has been
        ' written.
        Dim i As Integer
        Dim Looper As Integer
        ' The four header arrays each hold 13 strings, but only indices 0 to 6 are passed on,
        ' which matches the seven cells of every data row.
        Dim Lines1() As String
        Dim Lines2() As String
        Dim Lines3() As String
        Dim Lines4() As String
        Dim x As Integer


        ' DetailLevel 0 produces the full per-look table; every other value takes the notice
        ' branch at the end.
        If DetailLevel = 0 Then

            i = 0
            ' T is reset here rather than trusted from the caller, so on this path the ByRef value
            ' always counts only the rows of this call.
            T = 0

            ' This writes into the look data itself, not only into the report: the cumulative
            ' lower spent value at index 0 of the InfoIndex look is forced to zero before any row
            ' is read. Rows start at index 1, so this slot never appears as a cell here.
            _looks(InfoIndex).BE.LoSpentCum(0) = 0.0#

            ' Looks are numbered from 1. If _lookCount is below 1 the loop body never runs, so no
            ' header, no rows and no footer are written and T stays 0.
            For Looper = 1 To _lookCount

                ' On the first pass both T and i are 0. After it i is 1 and T is at least 1, so
                ' the header block runs exactly once per call.
                If T = 0 Or i = 0 Then

                    i = 1

                    ' Each TestIndex from 0 to 3 has its own title string, with InfoIndex appended
                    ' as text. Any other value adds no title, but the rest of the header is still
                    ' written.
                    Select Case TestIndex

                        Case 0

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) + InfoIndex.ToString, 0, _report)

                        Case 1

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) + InfoIndex.ToString, 0, _report)

                        Case 2

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) + InfoIndex.ToString, 0, _report)

                        Case 3

                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) + InfoIndex.ToString, 0, _report)

                    End Select

                    ' The formatted CumulativeSpent value follows the title in the same
                    ' ValueFormat that is used for the spent columns of the rows.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(CumulativeSpent, ValueFormat), 0, _report, 3)

                    ' Boundary names always come from _looks(0), not from the InfoIndex look.
                    ' TestIndex 0 and 1 name the BE boundary, 2 names BH, and 3 writes two lines,
                    ' one for each boundary.
                    Select Case TestIndex

                        Case 0

                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _report, 3)

                        Case 1

                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)

                        Case 2

                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)

                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)

                    End Select


                    ' The header text is built on every pass that reaches this block. Each array
                    ' gives the seven column captions of one header line.
                    Lines1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841),
                                           StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841),
                                           StringTable.ReadString(941689), "", "", "", "", "", ""}

                    Lines2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841),
                                           StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190),
                                           StringTable.ReadString(1123213), "", "", "", "", "", ""}

                    Lines3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460),
                                           StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460),
                                           StringTable.ReadString(1123190), "", "", "", "", "", ""}

                    Lines4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236),
                                           StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236),
                                           StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The first header line is added only for design codes 2, 3, 5, 6, 8 and 9.
                    ' Designs 1, 4 and 7 start their header at the second line.
                    Select Case _looks(0).GSDesign

                        Case 2, 3, 5, 6, 8, 9

                            AutoReportModule.Invoke(Lines1(0), 0, Lines1(1), 0, Lines1(2), 0, Lines1(3), 0, Lines1(4), 0,
                                                    Lines1(5), 0, Lines1(6), 0, _report)

                    End Select

                    ' The last three header lines are written for every design code, in this fixed
                    ' order, after the optional first line.
                    AutoReportModule.Invoke(Lines2(0), 0, Lines2(1), 0, Lines2(2), 0, Lines2(3), 0, Lines2(4), 0,
                                            Lines2(5), 0, Lines2(6), 0, _report)

                    AutoReportModule.Invoke(Lines3(0), 0, Lines3(1), 0, Lines3(2), 0, Lines3(3), 0, Lines3(4), 0,
                                            Lines3(5), 0, Lines3(6), 0, _report)

                    AutoReportModule.Invoke(Lines4(0), 0, Lines4(1), 0, Lines4(2), 0, Lines4(3), 0, Lines4(4), 0,
                                            Lines4(5), 0, Lines4(6), 0, _report)


                End If

                ' ReDim without Preserve gives a fresh array of 11 empty entries for each look.
                ' Any cell that no Case below fills stays Nothing instead of keeping the previous
                ' row's text.
                ReDim _rowBuffer(10)
                ' Cell 0 holds the look number as plain text, for example "3" for the third look.
                _rowBuffer(0) = Looper.ToString

                ' Looks past InfoIndex get a marker string appended. With _lookCount 4 and
                ' InfoIndex 2, the first cells read 1, 2, 3 plus marker, and 4 plus marker.
                If Looper > InfoIndex Then
                    _rowBuffer(0) = _rowBuffer(0) & StringTable.ReadString(1122314)
                End If

                ' The design code is read from _looks(0), while every value below is read from
                ' _looks(InfoIndex), so all rows of one table follow the layout of the first look.
                Select Case _looks(0).GSDesign

                    ' In every branch cell 1 is InfoPropsAct, cells 2 and 3 are the incremental
                    ' and cumulative spent values, cell 4 is NominalLevel, and cells 5 and 6 are
                    ' the incremental and cumulative percentages, formatted with ReportTitle. In
                    ' design 1 these come from the BE lower series.
                    Case 1
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentInc(Looper), ValueFormat)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentCum(Looper), ValueFormat)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctInc(Looper), ReportTitle)
                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctCum(Looper), ReportTitle)

                    ' Design 2 uses the BE total series and does not depend on TestIndex or
                    ' direction.
                    Case 2

                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentInc(Looper), ValueFormat)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentCum(Looper), ValueFormat)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctInc(Looper), ReportTitle)
                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctCum(Looper), ReportTitle)


                    ' Design 3 checks the BE test direction, then TestIndex. TestIndex 0, or a
                    ' direction other than 0 or 1, fills no cells, so those rows show only the
                    ' look number.
                    Case 3


                        Select Case _looks(InfoIndex).BE.TestDirection
                            Case 1

                                ' With direction 1, TestIndex 1 shows the BE upper series, 2 shows
                                ' the BH lower series, and 3 shows BE totals.
                                Select Case TestIndex 'base example design after the looks of this test.
                                    Case 1

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentPctCum(Looper), ReportTitle)

                                    Case 2

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentPctCum(Looper), ReportTitle)

                                    Case 3

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentCum(Looper), ValueFormat)
                                        ' With the total series, cell 4 has no NominalLevel value:
                                        ' look 1 shows a fixed string and every later look leaves
                                        ' the cell blank. The Case 2 and Case Else branches give
                                        ' the same result.
                                        Select Case Looper
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)

                                            Case 2
                                                _rowBuffer(4) = ""

                                            Case Else
                                                _rowBuffer(4) = ""

                                        End Select

                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctCum(Looper), ReportTitle)

                                End Select


                            ' With direction 0 the series swap: TestIndex 1 shows the BE lower
                            ' series, 2 shows the BH upper series, and 3 again shows BE totals
                            ' with the fixed cell 4 on look 1.
                            Case 0

                                Select Case TestIndex 'base example design after the looks of this test.

                                    Case 1

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctCum(Looper), ReportTitle)


                                    Case 2

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentPctCum(Looper), ReportTitle)


                                    Case 3

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentCum(Looper), ValueFormat)
                                        Select Case Looper
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)

                                            Case 2
                                                _rowBuffer(4) = ""

                                            Case Else
                                                _rowBuffer(4) = ""

                                        End Select

                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctCum(Looper), ReportTitle)


                                End Select

                        End Select

                    ' Designs 4 and 7 fill cells only for TestIndex 0, from the BE upper series
                    ' when the direction is 1 and the BE lower series when it is 0. Any other
                    ' TestIndex leaves cells 1 to 6 empty.
                    Case 4, 7

                        Select Case _looks(InfoIndex).BE.TestDirection
                            Case 1

                                Select Case TestIndex

                                    Case 0

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentPctCum(Looper), ReportTitle)

                                End Select


                            Case 0

                                Select Case TestIndex 'base example design after the looks of this test.

                                    Case 0

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctCum(Looper), ReportTitle)

                                End Select

                        End Select

                    ' Designs 5 and 8 always show the BE total series with NominalLevel in cell 4,
                    ' whatever the direction or TestIndex.
                    Case 5, 8
                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentInc(Looper), ValueFormat)
                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentCum(Looper), ValueFormat)
                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctInc(Looper), ReportTitle)
                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctCum(Looper), ReportTitle)

                    ' Designs 6 and 9 repeat the selection of design 3: the direction decides
                    ' between BE upper or BH lower and BE lower or BH upper, TestIndex 3 uses BE
                    ' totals, and TestIndex 0 fills nothing.
                    Case 6, 9

                        Select Case _looks(InfoIndex).BE.TestDirection
                            Case 1

                                Select Case TestIndex

                                    Case 1

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.HiSpentPctCum(Looper), ReportTitle)


                                    Case 2

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.LoSpentPctCum(Looper), ReportTitle)

                                    Case 3

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentCum(Looper), ValueFormat)
                                        Select Case Looper
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)

                                            Case 2
                                                _rowBuffer(4) = ""

                                            Case Else
                                                _rowBuffer(4) = ""

                                        End Select
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctCum(Looper), ReportTitle)

                                End Select


                            ' With direction 0, TestIndex 1 reads BE lower, 2 reads BH upper, and
                            ' 3 reads BE totals, with the same look-1-only text in cell 4.
                            Case 0

                                Select Case TestIndex
                                    Case 1

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.LoSpentPctCum(Looper), ReportTitle)

                                    Case 2

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentCum(Looper), ValueFormat)
                                        _rowBuffer(4) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.NominalLevel(Looper), FormatString)
                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BH.HiSpentPctCum(Looper), ReportTitle)

                                    Case 3

                                        _rowBuffer(1) = ListSamples.FormatNumberValue(_looks(InfoIndex).InfoPropsAct(Looper), _propsActFormat)
                                        _rowBuffer(2) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentInc(Looper), ValueFormat)
                                        _rowBuffer(3) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentCum(Looper), ValueFormat)

                                        Select Case Looper
                                            Case 1
                                                _rowBuffer(4) = StringTable.ReadString(947823)

                                            Case 2
                                                _rowBuffer(4) = ""

                                            Case Else
                                                _rowBuffer(4) = ""

                                        End Select

                                        _rowBuffer(5) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctInc(Looper), ReportTitle)
                                        _rowBuffer(6) = ListSamples.FormatNumberValue(_looks(InfoIndex).BE.TotSpentPctCum(Looper), ReportTitle)

                                End Select

                        End Select

                End Select


                ' T counts one row per look, so after a loop over 4 looks the caller receives 4.
                ' It is also part of the header test above, which keeps that test false after the
                ' first row.
                T = T + 1

                ' Only cells 0 to 6 are sent to the report. The unused buffer slots 7 to 10 and
                ' the header arrays' extra entries are never emitted.
                AutoReportModule.AppendValues(_rowBuffer(0),
                           0, _rowBuffer(1), 0, _rowBuffer(2),
                           0, _rowBuffer(3), 0, _rowBuffer(4),
                           0, _rowBuffer(5), 0, _rowBuffer(6), 0, _report, "", 0)


            Next Looper

            ' The footer appears only when some looks lie beyond InfoIndex, which is exactly when
            ' rows received the marker suffix. With InfoIndex equal to _lookCount, no row is
            ' marked and no footer is added.
            If InfoIndex < _lookCount Then

                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _report, 0)

            End If


        Else
            x = 0

            x = 1

            ' When DetailLevel is not zero, no look table is built: the report gets a fixed title,
            ' an empty line and one fixed text line, and _looks is not touched.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _report)
            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _report, 3)


        End If

        ' Both branches end here, so the table and the notice receive the same keep-together
        ' layout, alignment, block kind and spacing values. Anything added to _report for this
        ' block must come before this call.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "",
                                                 AutoReportModule.BlockKind.Default2, Enums._Precision.[Double],
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
