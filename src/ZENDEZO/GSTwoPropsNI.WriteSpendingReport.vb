' Writes one report section that tabulates spending for a single look index Q of a
' group-sequential design, or a short error message when the display mode is not zero. The table
' path runs in a fixed order: a title, a carried-value line, name lines and header rows are
' written once, before the first data row. Then one row is appended for each entry from 1 to
' EntryCount. A footer follows only when Q is below EntryCount. Both paths end with one layout
' call. Values come from _looks(Q), while the design code and the names come from _looks(0).
' Everything is written into the shared Report through the class fields RowBuffer, CarriedFormat,
' PropsFormat, Category and Footer, and the caller gets the number of rows written back through k.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

    ''' <summary>
    ''' Type picks the bound being reported: 0 lower, 1 upper, 2 futility (lower), 3 efficacy
    ''' (upper), matching the titles below. Q selects the look whose arrays are printed and marks
    ''' the rows after it. k is a ByRef row counter that is reset to zero and ends equal to
    ''' EntryCount when the table is written. k keeps the caller's value when the error branch runs
    ''' instead.
    ''' </summary>
    Private Sub WriteSpendingReport(Type As Integer, Q As Integer, ByRef k As Integer)
        Dim i As Integer
        ' Each array is built with thirteen entries, but only indices 0 to 6 are passed to
        ' AutoReportModule.Invoke, so the trailing empty strings never reach the report.
        Dim TestLine1(), TestLine2(), TestLine3(), TestLine4() As String
        ' A _displayMode of zero selects the table. Any other value writes only the error message
        ' in the Else branch.
        If _displayMode = 0 Then
            ' Both i and k start at zero so that the header condition inside the loop is true on
            ' the first pass.
            i = 0
            k = 0
            ' This writes into look Q's own data, so the change stays visible to other code after
            ' this method returns. The rows below read indices 1 to EntryCount only, so slot 0
            ' itself is never printed here.
            _looks(Q).BE.LoSpentCum(0) = 0
            ' With EntryCount of zero or less the loop body never runs: no title, header or rows
            ' are written, k stays 0, and only the footer check and the layout call follow.
            For ii = 1 To EntryCount
                ' After the first pass i is 1 and k is at least 1, so the header block runs
                ' exactly once per call. Or evaluates both operands, which is harmless here
                ' because both are plain integers.
                If k = 0 Or i = 0 Then
                    i = 1
                    ' A Type outside 0 to 3 matches no case and gets no title, but the
                    ' carried-value line and the header rows are still written.
                    Select Case Type
                        Case 0
                            AutoReportModule.SetReportTitleOnly("Lower Bound (j = " & Q.ToString, 0, Report)
                        Case 1
                            AutoReportModule.SetReportTitleOnly("Upper Bound (j = " & Q.ToString, 0, Report)
                        Case 2
                            AutoReportModule.SetReportTitleOnly("Futility (Lower) Bound (j = " & Q.ToString, 0, Report)
                        Case 3
                            AutoReportModule.SetReportTitleOnly("Efficacy (Upper) Bound (j = " & Q.ToString, 0, Report)
                    End Select
                    ' CarriedValue is formatted with CarriedFormat, the same format used for the
                    ' incremental and cumulative spent columns in the rows.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(CarriedValue, CarriedFormat), 0, Report, 3)
                    ' Types 0 and 1 print the BE name, Type 2 prints the BH name, and Type 3
                    ' prints both. All names are read from look 0, not look Q.
                    Select Case Type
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
                    ' TestLine4 is an optional extra top header row. TestLine1 to TestLine3 form
                    ' the column header block that every table gets.
                    TestLine4 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    TestLine1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    TestLine2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    TestLine3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The design code comes from look 0. The extra header row is therefore chosen
                    ' by look 0 even when Q refers to another look.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(TestLine4(0), 0, TestLine4(1), 0, TestLine4(2), 0, TestLine4(3), 0, TestLine4(4), 0, TestLine4(5), 0, TestLine4(6), 0, Report)
                    End Select
                    ' These three header rows are written for every design code, after the
                    ' optional row above, so the column headings always sit directly over the
                    ' data.
                    AutoReportModule.Invoke(TestLine1(0), 0, TestLine1(1), 0, TestLine1(2), 0, TestLine1(3), 0, TestLine1(4), 0, TestLine1(5), 0, TestLine1(6), 0, Report)
                    AutoReportModule.Invoke(TestLine2(0), 0, TestLine2(1), 0, TestLine2(2), 0, TestLine2(3), 0, TestLine2(4), 0, TestLine2(5), 0, TestLine2(6), 0, Report)
                    AutoReportModule.Invoke(TestLine3(0), 0, TestLine3(1), 0, TestLine3(2), 0, TestLine3(3), 0, TestLine3(4), 0, TestLine3(5), 0, TestLine3(6), 0, Report)
                End If
                ' A fresh array for each row means no cell can carry a value over from the
                ' previous row. Slots the selects below do not fill stay Nothing.
                RowBuffer = New Object(10) {}
                RowBuffer(0) = ii.ToString
                ' Rows after look Q get a suffix on their index. For example, with EntryCount 4
                ' and Q 2, rows 3 and 4 are marked and rows 1 and 2 are not.
                If ii > Q Then
                    RowBuffer(0) = RowBuffer(0) & StringTable.ReadString(1122314)
                End If
                ' Cells 1 to 6 hold the information proportion, incremental spent, cumulative
                ' spent, nominal level, incremental percentage and cumulative percentage. The
                ' design code, then TestDirection, then Type decide which BE or BH array family
                ' fills them.
                Select Case _looks(0).GSDesign
                    ' Design 1 always uses the BE Lo family, whatever the direction or Type.
                    Case 1
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentInc(ii), CarriedFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentCum(ii), CarriedFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctInc(ii), Footer)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctCum(ii), Footer)
                    ' Design 2 always uses the BE Tot family, whatever the direction or Type.
                    Case 2
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentInc(ii), CarriedFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentCum(ii), CarriedFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctInc(ii), Footer)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctCum(ii), Footer)
                    ' Design 3 depends on both TestDirection and Type. Type 0, or a direction
                    ' other than 0 or 1, matches nothing here, so the row carries only its index.
                    Case 3
                        ' With direction 1: Type 1 reads BE Hi, Type 2 reads BH Lo, and Type 3
                        ' reads BE Tot.
                        Select Case _looks(Q).BE.TestDirection
                            Case 1
                                Select Case Type
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentPctCum(ii), Footer)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BH.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentPctCum(ii), Footer)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentCum(ii), CarriedFormat)
                                        ' For Type 3 the nominal-level cell gets a table string on
                                        ' the first row only and stays blank on every later row.
                                        ' The Case 2 and Case Else branches give the same result.
                                        Select Case ii
                                            Case 1 : RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2 : RowBuffer(4) = ""
                                            Case Else : RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctCum(ii), Footer)
                                End Select
                            ' Direction 0 swaps Hi and Lo compared with direction 1: Type 1 reads
                            ' BE Lo and Type 2 reads BH Hi. Type 3 still reads BE Tot with the
                            ' same first-row-only text.
                            Case 0
                                Select Case Type
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctCum(ii), Footer)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BH.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentPctCum(ii), Footer)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentCum(ii), CarriedFormat)
                                        Select Case ii
                                            Case 1 : RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2 : RowBuffer(4) = ""
                                            Case Else : RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctCum(ii), Footer)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill the row only for Type 0. Direction 1 reads BE Hi and
                    ' direction 0 reads BE Lo. Any other Type leaves the data cells empty.
                    Case 4, 7
                        Select Case _looks(Q).BE.TestDirection
                            Case 1
                                Select Case Type
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentPctCum(ii), Footer)
                                End Select
                            Case 0
                                Select Case Type
                                    Case 0
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctCum(ii), Footer)
                                End Select
                        End Select
                    ' Designs 5 and 8 read the BE Tot family regardless of direction or Type, and
                    ' they print the real nominal level on every row.
                    Case 5, 8
                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentInc(ii), CarriedFormat)
                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentCum(ii), CarriedFormat)
                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctInc(ii), Footer)
                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctCum(ii), Footer)
                    ' Designs 6 and 9 use the same Type and direction mapping as design 3,
                    ' including the first-row-only nominal-level text for Type 3.
                    Case 6, 9
                        Select Case _looks(Q).BE.TestDirection
                            Case 1
                                Select Case Type
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.HiSpentPctCum(ii), Footer)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BH.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BH.LoSpentPctCum(ii), Footer)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentCum(ii), CarriedFormat)
                                        Select Case ii
                                            Case 1 : RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2 : RowBuffer(4) = ""
                                            Case Else : RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctCum(ii), Footer)
                                End Select
                            Case 0
                                Select Case Type
                                    Case 1
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BE.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.LoSpentPctCum(ii), Footer)
                                    Case 2
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentCum(ii), CarriedFormat)
                                        RowBuffer(4) = ListSamples.FormatNumberValue(_looks(Q).BH.NominalLevel(ii), Category)
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BH.HiSpentPctCum(ii), Footer)
                                    Case 3
                                        RowBuffer(1) = ListSamples.FormatNumberValue(_looks(Q).InfoPropsAct(ii), PropsFormat)
                                        RowBuffer(2) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentInc(ii), CarriedFormat)
                                        RowBuffer(3) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentCum(ii), CarriedFormat)
                                        Select Case ii
                                            Case 1 : RowBuffer(4) = StringTable.ReadString(947823)
                                            Case 2 : RowBuffer(4) = ""
                                            Case Else : RowBuffer(4) = ""
                                        End Select
                                        RowBuffer(5) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctInc(ii), Footer)
                                        RowBuffer(6) = ListSamples.FormatNumberValue(_looks(Q).BE.TotSpentPctCum(ii), Footer)
                                End Select
                        End Select
                End Select
                ' k is incremented before the row is appended. It reaches 1 after the first row,
                ' which keeps the header block from repeating.
                k += 1
                ' Only cells 0 to 6 are appended, so RowBuffer slots 7 to 10 are never printed.
                ' Cells left Nothing by an unmatched case are passed through as they are.
                AutoReportModule.AppendValues(RowBuffer(0), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)
            Next ii
            ' The footer appears exactly when some row was marked past Q. With Q 2 and EntryCount
            ' 4 it is written; with Q equal to EntryCount no row is marked and no footer is added.
            If Q < EntryCount Then
                AutoReportModule.AddFooterText("(i) Computed by the unpaired t-test approach.", 0, Report, 0)
            End If
        Else
            ' The error path writes a title from the string table, a blank line, and then a fixed
            ' hint. It reads no look data and leaves k unchanged.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Report)
            AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
            AutoReportModule.AppendFormattedNumber("Try a smaller sample size, or check your response-specific thresholds.", 0, Report, 3)
        End If
        ' This call runs after either branch, so the table and the error message are both placed
        ' with the same keep-together layout settings.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
