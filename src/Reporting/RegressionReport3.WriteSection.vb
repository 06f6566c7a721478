' Writes one regression report section through AutoReportModule, but only when d is 1; for any
' other d nothing is written. e chooses the variant in three ways. It selects a three-character
' field from a string table entry, and that field becomes the title index into m. It picks one of
' three ruler entries in i. It picks a fixed set of Invoke calls whose cells mix string-table
' text, Collab labels for the X and Y partitions, and g.AlphaCLStr. Every AutoReportModule call
' receives the same j, and the title and ruler steps run before any Invoke call.
Namespace Reporting
    Partial Module RegressionReport3
        ''' <summary>
        ''' d and e are ByRef, and d is reassigned to the title index in the d = 1 branch, so
        ''' afterwards the caller's variable holds that index instead of 1.
        ''' </summary>
        Public Sub WriteSection(ByRef d As Integer, ByRef e As Integer, ByRef g As RegressionTypes.LinRegType, ByRef i As Reporting2.RulerType(), ByRef j As Reporting2.HeType, ByRef m As String())
            Dim n As Integer
            Dim o() As String
            ' This is the only branch; any d other than 1 falls through with no output and no
            ' change to d.
            Select Case d
                Case 1
                    ' Runs first, before d is overwritten and before anything reaches j.
                    Call ChartHelpers.PollForCancel()
                    ' The lookup string holds one three-character field per variant. For e = 1 the
                    ' start is 3*1-2 = 1, so characters 1 to 3 are read; for e = 5 the start is
                    ' 13, so characters 13 to 15. Val parses the field and CInt rounds it, and a
                    ' non-numeric field gives 0, so m(0) would be used. e must be at least 1
                    ' because Mid$ rejects a start below 1.
                    d = CInt(Val(Mid$(StringTable.ReadString(1187060), 3 * e - 2, 3)))
                    ' Writes the title m(d) with empty extra text and 0, ahead of the ruler and
                    ' table content.
                    Call AutoReportModule.SetTreeReportTitleAddText(m(d), "", 0, j)
                    ' Any e outside 1 to 14 matches no case here or below, so it gets the title
                    ' only, with no ruler and no Invoke calls.
                    Select Case e
                        Case 1, 2, 3, 4, 5, 9, 10, 11, 12
                            Call AutoReportModule.ApplyRulerJustifications(i(9), j)
                        Case 6, 7, 8
                            Call AutoReportModule.ApplyRulerJustifications(i(3), j)
                        Case 13, 14
                            Call AutoReportModule.ApplyRulerJustifications(i(16), j)
                    End Select
                    ' Each Invoke call takes text values, each followed by 0, and ends with j.
                    ' Most calls have seven such pairs, cases 6 to 8 have eight, cases 13 and 14
                    ' have five, and the Else branch of case 5 has six.
                    Select Case e
                        Case 1
                            ' Cases 1, 2 and 11 have identical first calls, with g.AlphaCLStr
                            ' spliced between two table strings in the last two cells. They differ
                            ' only in the entry repeated at the end of the second call, and case 2
                            ' also differs in the entry repeated at the end of the third call.
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            ' The Y partition label appears twice in adjacent cells, and the last
                            ' two cells also repeat one table entry.
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, g.Collab(g.YPartition), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1187162), 0, StringTable.ReadString(1187177), 0, StringTable.ReadString(1187177), 0, j)
                        Case 2
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, g.Collab(g.YPartition), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(649386), 0, StringTable.ReadString(649386), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1187162), 0, StringTable.ReadString(1187200), 0, StringTable.ReadString(1187200), 0, j)
                        Case 3
                            ' Case 3 has no AlphaCLStr cells, and its third call moves entry
                            ' 294830 into the final cell instead of the second call.
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, "", 0, StringTable.ReadString(830375), 0, j)
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, g.Collab(g.YPartition), 0, "", 0, StringTable.ReadString(853738), 0, StringTable.ReadString(102285), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(294830), 0, j)
                        Case 4
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, "", 0, "", 0, StringTable.ReadString(888628), 0, "", 0, "", 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(58383), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(888635), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(888652), 0, j)
                        Case 5
                            ' When NoIntercept is 0, entry 1187225 is inserted before 1187246, so
                            ' the call has seven pairs instead of six.
                            If g.NoIntercept = 0 Then
                                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(648349), 0, StringTable.ReadString(1187225), 0, StringTable.ReadString(1187246), 0, j)
                            Else
                                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(651509), 0, StringTable.ReadString(651526), 0, StringTable.ReadString(648392), 0, StringTable.ReadString(648349), 0, StringTable.ReadString(1187246), 0, j)
                            End If
                        Case 6
                            ' Cases 6 to 8 are the variants justified with i(3). They alternate
                            ' filled and empty cells across eight pairs.
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, "", 0, "", 0, StringTable.ReadString(853738), 0, "", 0, "", 0, "", 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(58383), 0, "", 0, StringTable.ReadString(58383), 0, "", 0, StringTable.ReadString(651509), 0, "", 0, j)
                        Case 7
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, "", 0, "", 0, "", 0, "", 0, "", 0, "", 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(651526), 0, "", 0, StringTable.ReadString(648392), 0, "", 0, StringTable.ReadString(1187246), 0, "", 0, j)
                        Case 8
                            ' Case 8 is the only one in this group with three calls; its first
                            ' call places entry 888628 in the seventh position with all other
                            ' cells empty.
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(888628), 0, "", 0, j)
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, StringTable.ReadString(651509), 0, "", 0, StringTable.ReadString(1187267), 0, "", 0, StringTable.ReadString(888635), 0, "", 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1187282), 0, "", 0, StringTable.ReadString(1187301), 0, "", 0, StringTable.ReadString(1187324), 0, "", 0, j)
                        Case 9
                            ' Cases 9 and 10 follow the pattern of cases 1 and 2 with the axes
                            ' swapped. The Y label comes first and the X label is repeated,
                            ' entries 963844 and 1113481 trade places in the third call, and the
                            ' fifth cell of the first and second calls is empty.
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.YPartition), 0, g.Collab(g.XPartition), 0, g.Collab(g.XPartition), 0, "", 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1187345), 0, StringTable.ReadString(1187362), 0, StringTable.ReadString(1187379), 0, StringTable.ReadString(1187379), 0, j)
                        Case 10
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.YPartition), 0, g.Collab(g.XPartition), 0, g.Collab(g.XPartition), 0, "", 0, StringTable.ReadString(649386), 0, StringTable.ReadString(649386), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1187345), 0, StringTable.ReadString(1187362), 0, StringTable.ReadString(1187402), 0, StringTable.ReadString(1187402), 0, j)
                        Case 11
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, g.Collab(g.YPartition), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1187427), 0, StringTable.ReadString(1187427), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1187162), 0, StringTable.ReadString(1187177), 0, StringTable.ReadString(1187177), 0, j)
                        Case 12
                            ' o runs from 0 to 8, but only slots 1 to 4 are ever written. Slots
                            ' left unfilled stay Nothing and are passed to Invoke as they are.
                            ReDim o(8)
                            n = 0
                            ' The weight pair takes slots 1 and 2 and advances n by 2, so an
                            ' F-point pair then lands in slots 3 and 4. For example, with
                            ' WeightProbability 0 and FPointCount 5, o(1) is Collab(5), o(2) is
                            ' entry 1187465, and o(3) and o(4) stay Nothing.
                            If g.WeightProbability > 0 Then
                                o(n + 1) = g.Collab(g.WeightProbability)
                                o(n + 2) = StringTable.ReadString(1187448)
                                n = n + 2
                            End If
                            ' n is not advanced after this pair because nothing is appended after
                            ' it.
                            If g.FPointCount > 0 Then
                                o(n + 1) = g.Collab(g.FPointCount)
                                o(n + 2) = StringTable.ReadString(1187465)
                            End If
                            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(567592), 0, "", 0, "", 0, "", 0, j)
                            ' o(1) and o(3) here, and o(2) and o(4) in the next call, sit at the
                            ' same argument positions. Each Collab label therefore lines up with
                            ' its table text across the two calls.
                            Call AutoReportModule.Invoke("", 0, g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, g.Collab(g.YPartition), 0, "", 0, o(1), 0, o(3), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(963844), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(58383), 0, o(2), 0, o(4), 0, j)
                        Case 13
                            ' Cases 13 and 14 are justified with i(16) and omit the leading column
                            ' of the other variants, leaving five pairs. They differ only in the
                            ' entry repeated at the end of the second call: 865795 for case 13 and
                            ' 649386 for case 14.
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            Call AutoReportModule.Invoke(g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(963844), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1187162), 0, StringTable.ReadString(1187200), 0, StringTable.ReadString(1187200), 0, j)
                        Case 14
                            Call AutoReportModule.Invoke("", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + g.AlphaCLStr + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + g.AlphaCLStr + StringTable.ReadString(29421), 0, j)
                            Call AutoReportModule.Invoke(g.Collab(g.XPartition), 0, g.Collab(g.YPartition), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(649386), 0, StringTable.ReadString(649386), 0, j)
                            Call AutoReportModule.Invoke(StringTable.ReadString(963844), 0, StringTable.ReadString(1187145), 0, StringTable.ReadString(1187162), 0, StringTable.ReadString(1187200), 0, StringTable.ReadString(1187200), 0, j)
                    End Select
            End Select
        End Sub
    End Module
End Namespace
