' Writes one look's spending block into the report at the shared Cursor: a header with information
' values and power, one three-column row per enabled delta, then a footer and a keep-together
' layout. Which deltas are enabled comes from the flags on Looks(0), while the values come from
' Looks(nNumLooks). The number of deltas counted goes back to the caller through nNumCols.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

    ''' <summary>
    ''' When nNumLooks is not below LastIndex nothing is written and nNumCols keeps the value passed
    ''' in; otherwise nNumCols is reset here and returned as the count.
    ''' </summary>
    Private Sub WriteSpendReport(ByVal nNumLooks As Integer, ByRef nNumCols As Integer)
        If nNumLooks < LastIndex Then
            Dim i As Integer, JustHdr As Boolean = False, StrArr() As String, strComma() As String, nArrLen As Integer, nLookNum As Object
            nNumCols = 0
            JustHdr = False
            Looks(nNumLooks).BE.LoSpentCum(0) = 0

            nLookNum = SpecialFunctions.CountCombinations(nNumLooks, LastIndex - 1)

            ' Index 1 is the design delta, 2 the data delta, and 3 onward are custom deltas; the
            ' first two are skipped entirely when their flag on Looks(0) is zero.
            For i = 1 To Looks(0).NumDels
                If (i = 1 And Looks(0).DelDesignFlag = 0) Then GoTo NEXT_SSNDEL
                If (i = 2 And Looks(0).DelDataFlag = 0) Then GoTo NEXT_SSNDEL

                ' The header is written on the first delta that passes the skips, and is written
                ' again on later deltas as long as nNumCols is still zero.
                If (nNumCols = 0 Or Not JustHdr) Then
                    JustHdr = True
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & nNumLooks.ToString, 0, Cursor)

                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(nNumLooks).InfoMaxVal(nNumLooks), ValueFormat), 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(Looks(nNumLooks).InfoVal(nNumLooks), ValueFormat), 0, Cursor, 3)
                    ' The ratio line appears only when the maximum is positive, so the division is
                    ' always defined; for example, 40 of 80 prints 0.5 in PropsFormat.
                    If Looks(nNumLooks).InfoMaxVal(nNumLooks) > 0 Then AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(Looks(nNumLooks).InfoVal(nNumLooks) / Looks(nNumLooks).InfoMaxVal(nNumLooks), PropsFormat), 0, Cursor, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(Looks(nNumLooks).PPwr, MeanFormat), 0, Cursor, 3)

                    StrArr = New String() {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                    strComma = New String() {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                    AutoReportModule.Invoke(StrArr(0), 0, StrArr(1), 0, StrArr(2), 0, Cursor)
                    AutoReportModule.Invoke(strComma(0), 0, strComma(1), 0, strComma(2), 0, Cursor)
                End If

                ' RowValues is filled from index 1 and nArrLen counts the filled slots, so a
                ' written row ends with nArrLen at 3, and nothing written leaves it at 0.
                ReDim RowValues(10)
                nArrLen = 0
                If nNumLooks > 0 Then
                    Select Case i
                        Case 1
                            If (Looks(0).DelDesignFlag <> 0) Then
                                nArrLen += 1
                                RowValues(nArrLen) = StringTable.ReadString(602227)
                                nArrLen += 1
                                RowValues(nArrLen) = ListSamples.FormatNumberValue(Looks(nNumLooks).Del(i).Delta, MeanFormat)
                                nArrLen += 1
                                RowValues(nArrLen) = ListSamples.FormatNumberValue(Looks(nNumLooks).CPwr(i), MeanFormat)
                            End If
                        Case 2
                            If (Looks(0).DelDataFlag <> 0) Then
                                nArrLen += 1
                                RowValues(nArrLen) = StringTable.ReadString(201744)
                                nArrLen += 1
                                RowValues(nArrLen) = ListSamples.FormatNumberValue(Looks(nNumLooks).Del(i).Delta, MeanFormat)
                                nArrLen += 1
                                RowValues(nArrLen) = ListSamples.FormatNumberValue(Looks(nNumLooks).CPwr(i), MeanFormat)
                            End If
                        ' Custom labels are numbered from 1, so i = 3 gets suffix 1 and i = 5 gets
                        ' 3; a zero DelCustomFlag leaves the row empty.
                        Case Else
                            If (Looks(0).DelCustomFlag <> 0) Then
                                nArrLen += 1
                                RowValues(nArrLen) = StringTable.ReadString(1123867) & (i - 2).ToString
                                nArrLen += 1
                                RowValues(nArrLen) = ListSamples.FormatNumberValue(Looks(nNumLooks).Del(i).Delta, MeanFormat)
                                nArrLen += 1
                                RowValues(nArrLen) = ListSamples.FormatNumberValue(Looks(nNumLooks).CPwr(i), MeanFormat)
                            End If
                    End Select

                    ' Only a filled row is appended and counted, so a disabled custom delta adds
                    ' neither a line nor a column.
                    If nArrLen > 0 Then
                        nNumCols += 1
                        AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, Cursor, "", 0)
                    End If

                Else
                    ' At look zero no value rows are written, but each delta that passed the skips
                    ' is still counted in nNumCols.
                    nNumCols += 1
                End If
NEXT_SSNDEL:
            Next i
            ' The footer and layout run once after the loop and close the block that the header
            ' opened.
            AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Cursor, 0)
            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

End Class
End Namespace
