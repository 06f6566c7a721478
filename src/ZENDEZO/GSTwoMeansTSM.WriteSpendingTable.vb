' Writes a per-look table of spent amounts into _sheet when DetailLevel is zero, and a short
' notice when it is not. One method builds the whole block. It sets a title chosen by PV and
' writes the header rows once. It then appends one row for each look from 1 to _groupCount, taking
' incremental, cumulative and percentage figures from the arrays held on _looks(Point). The design
' code on _looks(0) and the test direction on _looks(Point) pick which array family fills each
' row, and a PV value narrows that choice further. Rows are staged in the shared _rowValues field,
' and both paths end with the same layout call on _sheet.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansTSM

#Region " Methods "

        ''' <summary>
        ''' Point chooses which entry of _looks supplies the row data and is printed in the title.
        ''' PV picks the title, the names shown under it and, for designs 3, 4, 6, 7 and 9, the
        ''' array family used. ColCount is reset to zero and counts the appended rows. On return it
        ''' equals _groupCount when there is at least one look, or 0 when _groupCount is below 1. In
        ''' the notice branch it keeps whatever value the caller passed in.
        ''' </summary>
        Private Sub WriteSpendingTable(ByVal PV As Integer, ByVal Point As Integer, ByRef ColCount As Integer)

            '       This section prints the summary results.

            Dim I As Integer
            Dim J As Integer
            Dim SpanRow() As String
            Dim HeadRow1() As String
            Dim HeadRow2() As String
            Dim HeadRow3() As String

            ' The full table is written only at detail level zero. Any other level goes straight
            ' to the notice branch, and both paths finish with the same layout call.
            If DetailLevel = 0 Then
                I = 0
                ColCount = 0

                'Start the write preamble code
                _looks(Point).BE.LoSpentCum(0) = 0.0
                ' Element 0 of BE.LoSpentCum on the current look has just been set to zero, and
                ' that value stays on the look object. The loop reads indices 1 through
                ' _groupCount only, so each per-look array must hold at least _groupCount + 1
                ' elements. If _groupCount is below 1 the body never runs, and no title, header or
                ' rows are written.
                For J = 1 To _groupCount
                    If ColCount = 0 Or I = 0 Then
                        I = 1
                        ' The title text depends on PV, with the look number appended as text; for
                        ' example, Point 2 gives the chosen text followed by 2. A PV outside 0 to
                        ' 3 writes no title here, but the rest of the header is still written.
                        Select Case PV
                            Case 0
                                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & Point.ToString, 0, _sheet)
                            Case 1
                                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & Point.ToString, 0, _sheet)
                            Case 2
                                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & Point.ToString, 0, _sheet)
                            Case 3
                                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & Point.ToString, 0, _sheet)
                        End Select
                        ' LastValue is printed under the title with ValueFormat, the same format
                        ' later used for the increment and cumulative columns.
                        Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(LastValue, ValueFormat), 0, _sheet, 3)
                        ' Names are taken from look 0, not from Point, so they are the same
                        ' whichever look the table is for. PV 0 and 1 show the BE name, PV 2 shows
                        ' the BH name, and PV 3 shows both, each on its own line. Any other PV
                        ' adds no name lines.
                        Select Case PV
                            Case 0
                                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _sheet, 3)
                            Case 1
                                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _sheet, 3)
                            Case 2
                                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _sheet, 3)
                            Case 3
                                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _sheet, 3)
                                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _sheet, 3)
                        End Select

                        ' SpanRow and the three HeadRow arrays are rebuilt only on the first pass.
                        ' They hold the captions for the seven columns of a data row: element 0
                        ' sits over the look label, and elements 1 to 6 sit over _rowValues(1) to
                        ' _rowValues(6) in the same order.
                        SpanRow = New String() {StringTable.ReadString(525666), _
                                                StringTable.ReadString(294841), _
                                                StringTable.ReadString(294841), _
                                                StringTable.ReadString(294841), _
                                                StringTable.ReadString(1122165), _
                                                StringTable.ReadString(294841), _
                                                StringTable.ReadString(941689), _
                                                "", "", "", "", "", ""}
                        HeadRow1 = New String() {StringTable.ReadString(525666), _
                                                 StringTable.ReadString(294841), _
                                                 StringTable.ReadString(294841), _
                                                 StringTable.ReadString(294841), _
                                                 StringTable.ReadString(1122186), _
                                                 StringTable.ReadString(1123190), _
                                                 StringTable.ReadString(1123213), _
                                                 "", "", "", "", "", ""}
                        HeadRow2 = New String() {StringTable.ReadString(525666), _
                                                 StringTable.ReadString(193437), _
                                                 StringTable.ReadString(193460), _
                                                 StringTable.ReadString(1123213), _
                                                 StringTable.ReadString(1122228), _
                                                 StringTable.ReadString(193460), _
                                                 StringTable.ReadString(1123190), _
                                                 "", "", "", "", "", ""}
                        HeadRow3 = New String() {StringTable.ReadString(193426), _
                                                 StringTable.ReadString(1122249), _
                                                 StringTable.ReadString(1123236), _
                                                 StringTable.ReadString(193460), _
                                                 StringTable.ReadString(1123259), _
                                                 StringTable.ReadString(1123236), _
                                                 StringTable.ReadString(193460), _
                                                 "", "", "", "", "", ""}
                        ' The extra spanning row above the three header rows is written only for
                        ' design codes 2, 3, 5, 6, 8 and 9. For any other code the header has
                        ' three rows.
                        Select Case _looks(0).GSDesign
                            Case 2, 3, 5, 6, 8, 9
                                Call AutoReportModule.Invoke(SpanRow(0), 0, SpanRow(1), 0, SpanRow(2), 0, SpanRow(3), 0, SpanRow(4), 0, SpanRow(5), 0, SpanRow(6), 0, _sheet)
                        End Select
                        ' HeadRow1 to HeadRow3 are written in this fixed order, so their captions
                        ' stack top to bottom over each column.
                        Call AutoReportModule.Invoke(HeadRow1(0), 0, HeadRow1(1), 0, HeadRow1(2), 0, HeadRow1(3), 0, HeadRow1(4), 0, HeadRow1(5), 0, HeadRow1(6), 0, _sheet)
                        Call AutoReportModule.Invoke(HeadRow2(0), 0, HeadRow2(1), 0, HeadRow2(2), 0, HeadRow2(3), 0, HeadRow2(4), 0, HeadRow2(5), 0, HeadRow2(6), 0, _sheet)
                        Call AutoReportModule.Invoke(HeadRow3(0), 0, HeadRow3(1), 0, HeadRow3(2), 0, HeadRow3(3), 0, HeadRow3(4), 0, HeadRow3(5), 0, HeadRow3(6), 0, _sheet)
                    End If

                    'Begin data statements (before this are pre-amble code)
                    _rowValues = New Object(10) {}
                    ' Before this line _rowValues was replaced by a fresh 11-slot array for this
                    ' look, so nothing from the previous row carries over. If no branch below
                    ' matches, cells 1 to 6 stay Nothing and the row shows only its label. Cell 0
                    ' is the look index as text.
                    _rowValues(0) = J.ToString
                    ' Looks after Point get a marker appended to their label. For example, with
                    ' Point 2 and _groupCount 4 the labels are 1 and 2, then 3 and 4 each followed
                    ' by the marker text.
                    If J > Point Then
                        _rowValues(0) &= StringTable.ReadString(1122314)
                    End If

                    ' The design code comes from look 0, while the data comes from look Point.
                    ' Every filled branch uses the same column layout. Column 1 is InfoPropsAct
                    ' with _infoValueFormat. Columns 2 and 3 are the incremental and cumulative
                    ' amounts with ValueFormat. Column 4 is NominalLevel with _formatString.
                    ' Columns 5 and 6 are the incremental and cumulative percentages, with
                    ' _legendText as their format. A design code outside 1 to 9 leaves the row
                    ' blank apart from its label.
                    Select Case _looks(0).GSDesign
                        ' Design 1 always reads BE's Lo arrays, whatever PV and TestDirection are.
                        Case 1
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                            ' Element J of each array belongs to look J. For example, with
                            ' _groupCount 3 the rows read indices 1, 2 and 3 of LoSpentInc,
                            ' LoSpentCum and the percentage arrays.
                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentInc(J), ValueFormat)
                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentCum(J), ValueFormat)
                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctInc(J), _legendText)
                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctCum(J), _legendText)
                        ' Design 2 always reads BE's Tot arrays, whatever PV and TestDirection
                        ' are.
                        Case 2
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentInc(J), ValueFormat)
                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentCum(J), ValueFormat)
                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctInc(J), _legendText)
                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctCum(J), _legendText)
                        Case 3
                            ' Designs 3, 6 and 9 choose first by TestDirection and then by PV. PV
                            ' 1 reads from BE and PV 2 from BH, always on opposite sides: when BE
                            ' reads Hi, BH reads Lo, and the reverse. PV 3 reads BE's Tot arrays.
                            ' PV 0, or a TestDirection other than 0 or 1, fills nothing.
                            Select Case _looks(Point).BE.TestDirection
                                Case 1
                                    Select Case PV
                                        Case 1      'E, high
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentPctCum(J), _legendText)
                                        Case 2      'H, low
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BH.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentPctCum(J), _legendText)
                                        ' With PV 3, column 4 does not show NominalLevel. The
                                        ' first look gets a fixed caption and every later look
                                        ' gets a blank cell, so the caption appears once at the
                                        ' top of that column.
                                        Case 3
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentCum(J), ValueFormat)
                                            Select Case J
                                                Case 1
                                                    _rowValues(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    _rowValues(4) = ""
                                                Case Else
                                                    _rowValues(4) = ""
                                            End Select
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctCum(J), _legendText)
                                    End Select
                                ' Direction 0 mirrors the block above with Hi and Lo swapped: BE
                                ' now reads Lo and BH reads Hi. PV 3 behaves the same as before.
                                Case 0
                                    Select Case PV
                                        Case 1      'E, low
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctCum(J), _legendText)
                                        Case 2      'H, high
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BH.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentPctCum(J), _legendText)
                                        Case 3
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentCum(J), ValueFormat)
                                            Select Case J
                                                Case 1
                                                    _rowValues(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    _rowValues(4) = ""
                                                Case Else
                                                    _rowValues(4) = ""
                                            End Select
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctCum(J), _legendText)
                                    End Select
                            End Select

                        ' Designs 4 and 7 fill rows only for PV 0. They take BE's Hi arrays when
                        ' TestDirection is 1 and BE's Lo arrays when it is 0. Any other PV or
                        ' direction leaves cells 1 to 6 empty.
                        Case 4, 7
                            Select Case _looks(Point).BE.TestDirection
                                Case 1
                                    Select Case PV
                                        Case 0
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentPctCum(J), _legendText)
                                    End Select
                                Case 0
                                    Select Case PV
                                        Case 0
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctCum(J), _legendText)
                                    End Select
                            End Select

                        ' Designs 5 and 8 always use BE's Tot arrays, as design 2 does, whatever
                        ' PV and TestDirection are.
                        Case 5, 8
                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentInc(J), ValueFormat)
                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentCum(J), ValueFormat)
                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctInc(J), _legendText)
                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctCum(J), _legendText)

                        ' Designs 6 and 9 repeat the design 3 selection exactly, including the
                        ' fixed caption in column 4 on the first look for PV 3.
                        Case 6, 9
                            Select Case _looks(Point).BE.TestDirection
                                Case 1
                                    Select Case PV
                                        Case 1      'E, high
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.HiSpentPctCum(J), _legendText)
                                        Case 2      'H, low
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BH.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BH.LoSpentPctCum(J), _legendText)
                                        Case 3
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentCum(J), ValueFormat)
                                            Select Case J
                                                Case 1
                                                    _rowValues(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    _rowValues(4) = ""
                                                Case Else
                                                    _rowValues(4) = ""
                                            End Select
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctCum(J), _legendText)
                                    End Select
                                Case 0
                                    Select Case PV
                                        Case 1      'E, low
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BE.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.LoSpentPctCum(J), _legendText)
                                        Case 2      'H, high
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentCum(J), ValueFormat)
                                            _rowValues(4) = ListSamples.FormatNumberValue(_looks(Point).BH.NominalLevel(J), _formatString)
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BH.HiSpentPctCum(J), _legendText)
                                        Case 3
                                            _rowValues(1) = ListSamples.FormatNumberValue(_looks(Point).InfoPropsAct(J), _infoValueFormat)
                                            _rowValues(2) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentInc(J), ValueFormat)
                                            _rowValues(3) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentCum(J), ValueFormat)
                                            Select Case J
                                                Case 1
                                                    _rowValues(4) = StringTable.ReadString(947823)
                                                Case 2
                                                    _rowValues(4) = ""
                                                Case Else
                                                    _rowValues(4) = ""
                                            End Select
                                            _rowValues(5) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctInc(J), _legendText)
                                            _rowValues(6) = ListSamples.FormatNumberValue(_looks(Point).BE.TotSpentPctCum(J), _legendText)
                                    End Select
                            End Select

                    End Select

                    ' ColCount rises once per look, even for rows whose data cells were left
                    ' empty. This increment is what makes the header test false for the remaining
                    ' iterations.
                    ColCount = ColCount + 1
                    ' Each row is appended to _sheet as soon as it is built, so the rows appear in
                    ' look order from 1 to _groupCount, directly under the header.
                    Call AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _
                                                       _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _sheet, "", 0)

                Next J
                ' The footer note is added only when the table runs past Point, which is exactly
                ' when some labels carry the marker. When Point equals or exceeds _groupCount (for
                ' example 4 of 4), no footer is written.
                If Point < _groupCount Then
                    Call AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _sheet, 0)
                End If

            Else
                ' In the notice branch only a title, a blank line and a fixed message are written.
                ' There are no header or data rows, _looks is not read, and ColCount keeps the
                ' value the caller passed in.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _sheet)
                ' The empty-text call places a blank line between the title and the message that
                ' follows.
                Call AutoReportModule.AppendFormattedNumber("", 0, _sheet, 3)
                Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _sheet, 3)
            End If

            ' Both branches end with this layout call on _sheet, using centre alignment and fixed
            ' sizing values. As a result, the title, header and rows, or the notice, are laid out
            ' under the same settings.
            Call AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                                                          AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                          1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

#End Region

    End Class

End Namespace
