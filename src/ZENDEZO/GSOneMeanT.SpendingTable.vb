' Builds the spending table for one look into Report. Which picks the title, the boundary names
' shown and which spending arrays fill the columns; S picks the look in _looks. When _outputMode
' is 0 it writes a header block once, then one row per item from 1 to ItemCount, taking each row's
' values from the BE or BH member of _looks(S). The branch used depends on the design code of
' _looks(0), the look's TestDirection and Which. In any other mode it writes a short message
' instead of the table, and both paths end by applying the keep-together layout to Report.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT


    ''' <summary>
    ''' Which (0 to 3) selects the title, the boundary name lines and, for some designs, which
    ''' boundary and side is tabulated. S is both the index into _looks and the last item that gets
    ''' no marker suffix. Row is ByRef: in table mode it is reset to 0 and comes back as the number
    ''' of data rows appended, so the caller sees the count; in the other mode it is left as the
    ''' caller passed it.
    ''' </summary>
    Private Sub WriteBoundaryReport(ByVal Which As Integer, ByVal S As Integer, ByRef Row As Integer)

        ' TempRow is set to 1 once the header block has been written; together with Row it makes
        ' the header print only on the first pass through the loop.
        Dim TempRow As Integer
        Dim T As Integer
        Dim k As Integer
        Dim Head1() As String
        Dim Head2() As String
        Dim Head3() As String
        Dim Head4() As String
        Dim GroupHead() As String

        ' Only mode 0 produces the numeric table; any other value of _outputMode takes the Else
        ' branch and writes the short message report.
        If _outputMode = 0 Then
            TempRow = 0
            ' Starting Row at 0 makes the header condition inside the loop true on the first item,
            ' and makes the returned Row equal the number of rows appended.
            Row = 0
            ' Slot 0 of the lower cumulative spending array of look S is set to zero before any
            ' rows are read. The loop below reads only slots 1 to ItemCount, so this slot is not
            ' printed here, but the array itself is changed for later readers.
            _looks(S).BE.LoSpentCum(0) = 0
            ' One table row per item. If ItemCount is below 1 the body never runs, so no title,
            ' header or rows are written; only the footer test and the layout call follow.
            For T = 1 To ItemCount
                ' On the first pass Row and TempRow are both 0, so the header is written. Row then
                ' becomes 1 and TempRow 1, so later passes skip it. For example, with ItemCount =
                ' 3 the header appears once, above row 1 only.
                If Row = 0 Or TempRow = 0 Then
                    TempRow = 1

                    ' The title is a string-table text followed by the look number S. Which has no
                    ' Case Else, so a value outside 0 to 3 writes no title at all.
                    Select Case Which
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & S.ToString, 0, Report)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & S.ToString, 0, Report)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & S.ToString, 0, Report)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & S.ToString, 0, Report)
                    End Select

                    ' One summary line under the title shows CumulativeValue, formatted with
                    ' CumulativeFormat.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(CumulativeValue, CumulativeFormat), 0, Report, 3)

                    ' Name lines for the boundaries. Which 0 and 1 name the BE boundary, Which 2
                    ' names BH, and Which 3 names both. Names always come from _looks(0), not from
                    ' look S.
                    Select Case Which
                        Case 0
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, Report, 3)
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Report, 3)
                        Case 2
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Report, 3)
                        Case 3
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Report, 3)
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Report, 3)
                    End Select

                    ' Four header rows are built in turn, each in a fresh 13-slot array. Only
                    ' slots 0 to 6 are printed, one per column, matching the seven RowBuffer cells
                    ' written for each data row.
                    ReDim GroupHead(12)
                    GroupHead(0) = StringTable.ReadString(525666)
                    GroupHead(1) = StringTable.ReadString(294841)
                    GroupHead(2) = StringTable.ReadString(294841)
                    GroupHead(3) = StringTable.ReadString(294841)
                    GroupHead(4) = StringTable.ReadString(1122165)
                    GroupHead(5) = StringTable.ReadString(294841)
                    GroupHead(6) = StringTable.ReadString(941689)
                    GroupHead(7) = ""
                    GroupHead(8) = ""
                    GroupHead(9) = ""
                    GroupHead(10) = ""
                    GroupHead(11) = ""
                    GroupHead(12) = ""

                    ' Head1 takes a reference to the current array. The next ReDim without
                    ' Preserve allocates a new array for GroupHead, so Head1 keeps these strings
                    ' and is not overwritten.
                    Head1 = GroupHead

                    ReDim GroupHead(12)
                    GroupHead(0) = StringTable.ReadString(525666)
                    GroupHead(1) = StringTable.ReadString(294841)
                    GroupHead(2) = StringTable.ReadString(294841)
                    GroupHead(3) = StringTable.ReadString(294841)
                    GroupHead(4) = StringTable.ReadString(1122186)
                    GroupHead(5) = StringTable.ReadString(1123190)
                    GroupHead(6) = StringTable.ReadString(1123213)
                    GroupHead(7) = ""
                    GroupHead(8) = ""
                    GroupHead(9) = ""
                    GroupHead(10) = ""
                    GroupHead(11) = ""
                    GroupHead(12) = ""

                    Head2 = GroupHead

                    ReDim GroupHead(12)
                    GroupHead(0) = StringTable.ReadString(525666)
                    GroupHead(1) = StringTable.ReadString(193437)
                    GroupHead(2) = StringTable.ReadString(193460)
                    GroupHead(3) = StringTable.ReadString(1123213)
                    GroupHead(4) = StringTable.ReadString(1122228)
                    GroupHead(5) = StringTable.ReadString(193460)
                    GroupHead(6) = StringTable.ReadString(1123190)
                    GroupHead(7) = ""
                    GroupHead(8) = ""
                    GroupHead(9) = ""
                    GroupHead(10) = ""
                    GroupHead(11) = ""
                    GroupHead(12) = ""

                    Head3 = GroupHead

                    ReDim GroupHead(12)
                    GroupHead(0) = StringTable.ReadString(193426)
                    GroupHead(1) = StringTable.ReadString(1122249)
                    GroupHead(2) = StringTable.ReadString(1123236)
                    GroupHead(3) = StringTable.ReadString(193460)
                    GroupHead(4) = StringTable.ReadString(1123259)
                    GroupHead(5) = StringTable.ReadString(1123236)
                    GroupHead(6) = StringTable.ReadString(193460)
                    GroupHead(7) = ""
                    GroupHead(8) = ""
                    GroupHead(9) = ""
                    GroupHead(10) = ""
                    GroupHead(11) = ""
                    GroupHead(12) = ""

                    Head4 = GroupHead


                    ' The first header row is printed only for designs 2, 3, 5, 6, 8 and 9. For
                    ' designs 1, 4 and 7, or any other code, the header starts at Head2.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(Head1(0), 0, Head1(1), 0, Head1(2), 0, Head1(3), 0, Head1(4), 0, Head1(5), 0, Head1(6), 0, Report)
                    End Select

                    ' The remaining three header rows are printed for every design, in the order
                    ' Head2, Head3, Head4.
                    AutoReportModule.Invoke(Head2(0), 0, Head2(1), 0, Head2(2), 0, Head2(3), 0, Head2(4), 0, Head2(5), 0, Head2(6), 0, Report)
                    AutoReportModule.Invoke(Head3(0), 0, Head3(1), 0, Head3(2), 0, Head3(3), 0, Head3(4), 0, Head3(5), 0, Head3(6), 0, Report)
                    AutoReportModule.Invoke(Head4(0), 0, Head4(1), 0, Head4(2), 0, Head4(3), 0, Head4(4), 0, Head4(5), 0, Head4(6), 0, Report)

                End If

                ' RowBuffer is not local to this method. It is reallocated for every row, so any
                ' cell that a branch below does not set stays Nothing and is passed on as such.
                ' Only slots 0 to 6 are used.
                ReDim RowBuffer(10)
                RowBuffer(0) = T.ToString
                ' Items past S get a marker appended to their number. For example, with S = 3 and
                ' ItemCount = 5, rows 4 and 5 are marked and rows 1 to 3 are not.
                If T > S Then
                    RowBuffer(0) = RowBuffer(0) & StringTable.ReadString(1122314)
                End If
                ' The column source is chosen by the design code of _looks(0), not of look S. Each
                ' branch fills cells 1 to 6 in the same order: InfoPropsAct, incremental spent,
                ' cumulative spent, NominalLevel, incremental percent and cumulative percent.
                Select Case _looks(0).GSDesign
                    ' Design 1 always shows the lower spending arrays of BE, whatever Which is.
                    Case 1
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentInc(T), CumulativeFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentCum(T), CumulativeFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctInc(T), FileName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctCum(T), FileName)
                    ' Design 2 always shows the total spending arrays of BE, whatever Which is.
                    Case 2
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentInc(T), CumulativeFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentCum(T), CumulativeFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctInc(T), FileName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctCum(T), FileName)
                    ' Design 3 picks its arrays by the TestDirection of BE and by Which. Which 0
                    ' has no case here, and neither does a TestDirection other than 0 or 1; in
                    ' those cases cells 1 to 6 stay empty.
                    Case 3
                        Select Case _looks(S).BE.TestDirection
                            Case 1
                                Select Case Which
                                    ' With direction 1, Which 1 shows the upper side of BE and
                                    ' Which 2 the lower side of BH. Direction 0 below swaps both
                                    ' sides.
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentPctCum(T), FileName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BH.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentPctCum(T), FileName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentCum(T), CumulativeFormat)
                                        ' For Which 3 the NominalLevel column holds a fixed
                                        ' string-table text on item 1 only. Every later item gets
                                        ' an empty cell, because both the Case 2 branch and the
                                        ' Case Else branch set it to "".
                                        Select Case T
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctCum(T), FileName)

                                End Select
                            ' With direction 0, Which 1 shows the lower side of BE and Which 2 the
                            ' upper side of BH. Which 3 shows BE totals, as it does under
                            ' direction 1.
                            Case 0
                                Select Case Which
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctCum(T), FileName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BH.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentPctCum(T), FileName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentCum(T), CumulativeFormat)
                                        Select Case T
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select

                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctCum(T), FileName)

                                End Select
                        End Select

                    ' Designs 4 and 7 fill cells only when Which is 0. Direction 1 uses the upper
                    ' arrays of BE and direction 0 the lower arrays; any other Which leaves cells
                    ' 1 to 6 empty.
                    Case 4, 7

                        Select Case _looks(S).BE.TestDirection
                            Case 1
                                Select Case Which
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentPctCum(T), FileName)
                                End Select
                            Case 0
                                Select Case Which
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctCum(T), FileName)
                                End Select
                        End Select
                    ' Designs 5 and 8 show BE totals regardless of Which and TestDirection,
                    ' including the NominalLevel column on every row.
                    Case 5, 8

                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentInc(T), CumulativeFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentCum(T), CumulativeFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctInc(T), FileName)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctCum(T), FileName)

                    ' Designs 6 and 9 repeat the design 3 mapping exactly: the sides are mirrored
                    ' between BE and BH by direction, and Which 3 shows BE totals with the one-row
                    ' NominalLevel text.
                    Case 6, 9
                        Select Case _looks(S).BE.TestDirection
                            Case 1
                                Select Case Which
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.HiSpentPctCum(T), FileName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BH.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BH.LoSpentPctCum(T), FileName)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentCum(T), CumulativeFormat)
                                        Select Case T
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctCum(T), FileName)
                                End Select
                            Case 0
                                Select Case Which
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BE.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.LoSpentPctCum(T), FileName)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentCum(T), CumulativeFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(S).BH.NominalLevel(T), TableName)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BH.HiSpentPctCum(T), FileName)
                                    Case 3

                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(S).InfoPropsAct(T), PropsActFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentInc(T), CumulativeFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentCum(T), CumulativeFormat)
                                        Select Case T
                                            Case 1
                                                RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowBuffer(4) = ""
                                            Case Else
                                                RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctInc(T), FileName)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(S).BE.TotSpentPctCum(T), FileName)
                                End Select

                        End Select

                End Select

                ' Row is incremented before the row is appended, so after the loop Row equals
                ' ItemCount. From the second pass on it is non-zero, which keeps the header from
                ' repeating.
                Row = Row + 1
                ' Every row is appended with seven cells, whether or not the design branch filled
                ' cells 1 to 6.
                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)

            Next
            ' The footer is added only when S < ItemCount, which is exactly when at least one row
            ' carried the marker appended to rows past S.
            If S < ItemCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Report, 0)
            End If

        Else
            k = 0
            k = 1
            ' In this mode the report is a title plus a blank line and a single message line. No
            ' table rows are written, and Row keeps the value the caller passed in.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Report)
            AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Report, 3)
        End If

        ' The layout call runs in both modes, after all content has been appended, so it covers
        ' the title, any header, the rows and the footer. Its numeric arguments are passed through
        ' unchanged.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _
                       Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, _
                       0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
