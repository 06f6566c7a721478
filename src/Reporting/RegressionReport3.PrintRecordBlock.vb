' Writes the title and header rows for one block of a report, choosing the layout by a variant
' number from 1 to 14. When section is 1, it first polls for cancellation. It then turns the
' variant into a title index through a fixed-width digit table read from StringTable, sets that
' title and picks one of three rulers. Finally it passes text/zero pairs to
' AutoReportModule.Invoke, mixing fixed strings with column labels taken from linReg.Collab at its
' X and Y partition indices. Any other section value writes nothing.
Namespace Reporting
    Partial Module RegressionReport3
        ''' <summary>
        ''' Section is the only argument this method assigns; it is replaced with the derived title
        ''' index, so the caller sees that index instead of 1 afterwards.
        ''' </summary>
        Public Sub PrintRecordBlock(ByRef section As Integer, ByRef [variant] As Integer, ByRef linReg As RegressionTypes.LinRegType, ByRef rulers() As Reporting2.RulerType, ByRef report As Reporting2.HeType, ByRef titles() As String)
            'Regression model output statement
            Dim count As Integer, labels() As String
            'Print Regression line
            Select Case section
                ' Only section 1 does any work; every other value falls through the outer Select
                ' with no output.
                Case 1
                    ' Runs before the title, ruler or any row is written for this block.
                    Call ChartHelpers.PollForCancel()
                    ' Each variant owns a three-character slot in the string read from
                    ' StringTable: variant 1 reads characters 1 to 3, and variant 5 reads 13 to 15
                    ' (3*5-2 = 13). Val turns the slot into the title index, and a slot with no
                    ' leading digits gives 0. Mid rejects a start below 1, so variant must be at
                    ' least 1.
                    section = CInt(Val(Mid(StringTable.ReadString(1187060), 3 * [variant] - 2, 3)))
                    ' The titles array must have an element at the derived index, or this lookup
                    ' fails.
                    AutoReportModule.SetTreeReportTitleAddText(titles(section), "", 0, report)
                    ' Variants 1 to 5 and 9 to 12 use rulers(9), 6 to 8 use rulers(3), and 13 and
                    ' 14 use rulers(16); any other variant gets no ruler and no rows, only the
                    ' title. The ruler is applied before any of the row calls below.
                    If [variant] = 1 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 2 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 3 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 4 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 5 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 6 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(3), report)
                    ElseIf [variant] = 7 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(3), report)
                    ElseIf [variant] = 8 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(3), report)
                    ElseIf [variant] = 9 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 10 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 11 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 12 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(9), report)
                    ElseIf [variant] = 13 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(16), report)
                    ElseIf [variant] = 14 Then
                        AutoReportModule.ApplyRulerJustifications(rulers(16), report)
                    End If
                    ' Each case calls Invoke with text/zero pairs followed by report: seven pairs
                    ' for most rulers(9) variants, eight for variants 6 to 8 and five for 13 and
                    ' 14, so a changed ruler needs matching pair counts.
                    Select Case [variant]
                        Case 1
                            ' Variants 1, 2, 9, 10, 11, 13 and 14 put linReg.AlphaCLStr between
                            ' two fixed strings in one cell; 1, 9, 11 and 13 close it with the
                            ' string at 991125, while 2, 10 and 14 use the one at 1190982.
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(991125), 0, "", 0, report)
                            ' Label row: Collab indexed by XPartition fills the second cell and
                            ' Collab indexed by YPartition fills the next two.
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.YPartition), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1190910), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1190963), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                        ' Same three rows as variant 1, except the AlphaCLStr suffix, the sixth
                        ' cell of the second row and the fifth cell of the third row.
                        Case 2
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(1190982), 0, "", 0, report)
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.YPartition), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1191007), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1191050), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                        ' Variant 3 has no AlphaCLStr cell, and its third row repeats the string
                        ' at 58383 in two adjacent cells.
                        Case 3
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, report)
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.YPartition), 0, "", 0, StringTable.ReadString(853738), 0, StringTable.ReadString(102285), 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, report)
                        ' Variant 4 writes two rows, and only the X-partition label comes from
                        ' linReg.
                        Case 4
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, "", 0, "", 0, StringTable.ReadString(888628), 0, "", 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(888635), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(888652), 0, report)
                        Case 5
                            ' When NoIntercept is 0 the single row carries an extra cell (1187225)
                            ' before the last; any other value drops it and sends six pairs
                            ' instead of seven.
                            If linReg.NoIntercept = 0 Then
                                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(648349), 0, StringTable.ReadString(1187225), 0, StringTable.ReadString(1187246), 0, report)
                            Else
                                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(648349), 0, StringTable.ReadString(1187246), 0, report)
                            End If
                        ' Variants 6 to 8 send eight pairs per row to match rulers(3), with
                        ' several cells left blank.
                        Case 6
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, "", 0, "", 0, StringTable.ReadString(853738), 0, "", 0, "", 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(58383), 0, "", 0, StringTable.ReadString(58383), 0, "", 0, StringTable.ReadString(651509), 0, "", 0, report)
                        ' The first row of variant 7 carries only the X-partition label.
                        Case 7
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(651526), 0, "", 0, StringTable.ReadString(648392), 0, "", 0, StringTable.ReadString(1187246), 0, "", 0, report)
                        ' Variant 8 writes three rows: a lone fixed string in the seventh cell,
                        ' then the X-partition label row, then the final fixed row.
                        Case 8
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(888628), 0, "", 0, report)
                            Call AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, StringTable.ReadString(651509), 0, "", 0, StringTable.ReadString(1187267), 0, "", 0, StringTable.ReadString(888635), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1187282), 0, "", 0, StringTable.ReadString(1187301), 0, "", 0, StringTable.ReadString(1187324), 0, "", 0, report)
                        ' Variants 9 and 10 mirror 1 and 2 with the axes swapped and a blank fifth
                        ' cell in the first row. Their second row puts the Y-partition label first
                        ' and the X-partition label in the next two cells. Their third row swaps
                        ' the strings at 963844 and 1113481.
                        Case 9
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(991125), 0, "", 0, report)
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.XPartition), 0, "", 0, StringTable.ReadString(1191059), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1187345), 0, StringTable.ReadString(1187362), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                        Case 10
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(1190982), 0, "", 0, report)
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.XPartition), 0, "", 0, StringTable.ReadString(1191112), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1187345), 0, StringTable.ReadString(1187362), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                        ' Variant 11 matches variant 1 except for the sixth cell of the second
                        ' row.
                        Case 11
                            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(991125), 0, "", 0, report)
                            AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.YPartition), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1191155), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1190963), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                        Case 12
                            ' Slot 0 is never read. Slots 1 to 4 are filled in pairs, and any slot
                            ' left unfilled stays Nothing and is passed to Invoke as is.
                            ReDim labels(8)
                            ' The count holds how many slots are already filled, so the next pair
                            ' knows where to start.
                            count = 0
                            'WP and FP regression line
                            If linReg.WeightProbability > 0 Then
                                ' Collab here is indexed by the WeightProbability value itself,
                                ' the same way it is indexed by XPartition elsewhere.
                                labels(count + 1) = linReg.Collab(linReg.WeightProbability)
                                labels(count + 2) = StringTable.ReadString(1187448)
                                count = count + 2
                            End If
                            ' The FPointCount pair goes after the WeightProbability pair when that
                            ' pair was written, otherwise into slots 1 and 2. For example,
                            ' WeightProbability 0 and FPointCount 5 give labels(1) = Collab(5),
                            ' labels(2) = the string at 1187465, and slots 3 and 4 stay unfilled.
                            If linReg.FPointCount > 0 Then
                                labels(count + 1) = linReg.Collab(linReg.FPointCount)
                                labels(count + 2) = StringTable.ReadString(1187465)
                            End If
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, "", 0, "", 0, report)
                            ' Odd slots feed this label row and even slots the row below, so each
                            ' item's Collab label and its fixed string sit in the same positions
                            ' of the two rows.
                            Call AutoReportModule.Invoke("", 0, linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, linReg.Collab(linReg.YPartition), 0, "", 0, labels(1), 0, labels(3), 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(58383), 0, labels(2), 0, labels(4), 0, report)
                        Case 13
                            ' Variants 13 and 14 give the rows of 1 and 2 in a five-cell form for
                            ' rulers(16), dropping the leading cells and one of the repeated
                            ' Y-partition labels.
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(991125), 0, "", 0, report)
                            Call AutoReportModule.Invoke(linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1190910), 0, "", 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(963844), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1190963), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                        Case 14
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & linReg.AlphaCLStr & StringTable.ReadString(1190982), 0, "", 0, report)
                            ' Unlike variant 13, the last cell of this second row holds the string
                            ' at 388185 instead of a blank.
                            Call AutoReportModule.Invoke(linReg.Collab(linReg.XPartition), 0, linReg.Collab(linReg.YPartition), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(1191007), 0, StringTable.ReadString(388185), 0, report)
                            Call AutoReportModule.Invoke(StringTable.ReadString(963844), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1191050), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, report)
                    End Select
            End Select
        End Sub
    End Module
End Namespace
