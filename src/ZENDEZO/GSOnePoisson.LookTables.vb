' Writes two report tables for a set of looks into the shared Report through AutoReportModule. The
' first lists means and their difference per look; the second lists information proportions,
' maximum values and sample sizes relative to look NIter. Both methods read the class-level Looks
' array, with Looks(0) serving as a baseline, and reuse the shared Row buffer for each line. Each
' writes its title and headers before the first row, appends one row per look, and applies the
' keep-together layout last. The caller gets the number of rows written back through
' SubReportNumber.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO

    Partial Public NotInheritable Class GSOnePoisson

        Private Sub WriteMeanRows(ByVal NIter As Integer, ByRef SubReportNumber As Integer)

            Dim IterCntr As Integer
            Dim LineCount As Integer
            Dim Counter As Integer

            ' SubReportNumber is reset here and counts the appended rows, so on return it equals
            ' NIter (zero if NIter is below 1).
            SubReportNumber = 0

            For IterCntr = 1 To NIter

                ' LineCount starts at zero and is set to 1 at once, and SubReportNumber grows with
                ' each row, so the title and header are written only on the first pass.
                If SubReportNumber = 0 Or LineCount = 0 Then

                    LineCount = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & NIter.ToString, 0, Report)
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, _
                                            StringTable.ReadString(1128357), 0, StringTable.ReadString(1128374), 0, _
                                            StringTable.ReadString(1128379), 0, StringTable.ReadString(423047), 0, Report)
                End If

                ' ReDim discards the previous row's cells; only indices 1 to 6 are filled, and
                ' index 0 is left unused.
                ReDim Row(10)
                Counter = 0
                With Looks(NIter)

                    Counter = Counter + 1
                    Row(Counter) = IterCntr.ToString

                    Counter = Counter + 1
                    ' The sample-size column reads look NIter's N1 array at position IterCntr,
                    ' while the mean and difference columns below read look IterCntr's own entry.
                    Row(Counter) = ListSamples.FormatNumberValue(.N1(IterCntr), 0)

                    Counter = Counter + 1
                    Row(Counter) = ListSamples.FormatNumberValue(Looks(IterCntr).M1.Mean, NumberFormat)

                    Counter = Counter + 1
                    Row(Counter) = ListSamples.FormatNumberValue(Looks(IterCntr).M2.Mean, NumberFormat)

                    Counter = Counter + 1
                    Row(Counter) = ListSamples.FormatNumberValue(Looks(IterCntr).Diff, NumberFormat)

                    Counter = Counter + 1
                    Row(Counter) = ListSamples.FormatNumberValue(Looks(IterCntr).Dif.StdDev, NumberFormat)

                    SubReportNumber = SubReportNumber + 1
                    AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, _
                                                  Row(3), 0, Row(4), 0, _
                                                  Row(5), 0, Row(6), 0, _
                                                  Report, "", 0)

                End With

            Next

            ' The layout is applied once, after every row is in place, so it covers the whole
            ' table.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
                                                     1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub WriteRow(ByVal NIter As Integer, ByRef SubReportNumber As Integer)

            Dim IterCntr As Integer
            Dim LineCount As Integer
            Dim Counter As Integer
            Dim TableRow3() As String
            Dim TableRow2() As String
            Dim TableRow1() As String
            Dim PowerMaxValue As Double
            Dim PowerPropExp As String

            SubReportNumber = 0

            ' The loop runs to Limit rather than NIter, so the table also lists the looks that
            ' come after NIter.
            For IterCntr = 1 To Limit

                If SubReportNumber = 0 Or LineCount = 0 Then

                    LineCount = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & NIter.ToString, 0, Report)
                    ' The summary lines above the table show look NIter's maximum value at its own
                    ' index, the baseline's alternative-hypothesis text and RunningTotal.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, _
                                                           ListSamples.FormatNumberValue(Looks(NIter).InfoMaxVal(NIter), MaxValFormat), 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, _
                                                           ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Report, 3)

                    ' The three header rows are stacked above the seven data columns; cells that
                    ' repeat across adjacent columns span related columns.
                    TableRow1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), _
                                              StringTable.ReadString(294841), StringTable.ReadString(294841), _
                                              StringTable.ReadString(121311), StringTable.ReadString(121311)}
                    TableRow2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), _
                                              StringTable.ReadString(1127214), StringTable.ReadString(1127237), _
                                              StringTable.ReadString(121311), StringTable.ReadString(121311)}
                    TableRow3 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1122249), _
                                              StringTable.ReadString(193437), StringTable.ReadString(193437), _
                                              StringTable.ReadString(193410), StringTable.ReadString(1128374)}

                    AutoReportModule.Invoke(TableRow1(0), 0, TableRow1(1), 0, TableRow1(2), 0, TableRow1(3), 0, _
                                            TableRow1(4), 0, TableRow1(5), 0, TableRow1(6), 0, Report)
                    AutoReportModule.Invoke(TableRow2(0), 0, TableRow2(1), 0, TableRow2(2), 0, TableRow2(3), 0, _
                                            TableRow2(4), 0, TableRow2(5), 0, TableRow2(6), 0, Report)
                    AutoReportModule.Invoke(TableRow3(0), 0, TableRow3(1), 0, TableRow3(2), 0, TableRow3(3), 0, _
                                            TableRow3(4), 0, TableRow3(5), 0, TableRow3(6), 0, Report)

                End If

                ReDim Row(10)
                Counter = 0
                With Looks(NIter)

                    ' For looks beyond NIter, a fixed string-table prefix is put in front of the
                    ' look-specific columns (3, 5 and 6), which marks them apart from looks
                    ' already reached.
                    If IterCntr > NIter Then
                        PowerPropExp = StringTable.ReadString(195739)
                    Else
                        PowerPropExp = ""
                    End If

                    Counter = Counter + 1
                    Row(Counter) = IterCntr.ToString

                    Counter = Counter + 1
                    ' Column 2 always comes from the baseline Looks(0), so it stays the same
                    ' whatever NIter is.
                    Row(Counter) = ListSamples.FormatNumberValue(Looks(0).InfoPropsAct(IterCntr), PropsActFormat)

                    ' Only on the final row, when NIter, Limit and Anchor all agree, column 3
                    ' becomes a ratio of information values: for example 12 from look Limit over
                    ' 10 from the baseline prints the prefix followed by 1.2.
                    If NIter = Limit And IterCntr = Limit And Limit = Anchor Then

                        Counter = Counter + 1
                        Row(Counter) = StringTable.ReadString(195739) & _
                                       ListSamples.FormatNumberValue(Looks(Limit).InfoVal(Limit) / Looks(0).InfoVal(Limit), PropsActFormat)

                    Else
                        Counter = Counter + 1
                        Row(Counter) = PowerPropExp & ListSamples.FormatNumberValue(.InfoPropsAct(IterCntr), PropsActFormat)
                    End If

                    ' This very large negative value stays in place whenever the condition below
                    ' fails, that is when the baseline maximum is not positive or the baseline
                    ' proportion is negative.
                    PowerMaxValue = -1.7E+308

                    If Looks(0).InfoMaxVal(IterCntr) > 0 And Looks(0).InfoPropsAct(IterCntr) >= 0 Then

                        ' Scales the baseline proportion for this row by the baseline maximum at
                        ' look NIter: a proportion of 0.5 with a maximum of 20 gives 10.
                        PowerMaxValue = Looks(0).InfoPropsAct(IterCntr) * Looks(0).InfoMaxVal(NIter)

                    End If

                    Counter = Counter + 1
                    Row(Counter) = ListSamples.FormatNumberValue(PowerMaxValue, MaxValFormat)

                    Counter = Counter + 1
                    Row(Counter) = PowerPropExp & ListSamples.FormatNumberValue(.InfoVal(IterCntr), MaxValFormat)

                    Counter = Counter + 1
                    Row(Counter) = PowerPropExp & ListSamples.FormatNumberValue(.N1(IterCntr), N1Format)

                    Counter = Counter + 1
                    ' Column 7 reads the first Sig2K entry of the baseline, so every row shows the
                    ' same value.
                    Row(Counter) = ListSamples.FormatNumberValue(Looks(0).Sig2K(0), NumberFormat)

                    SubReportNumber = SubReportNumber + 1
                    AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, _
                                                  Row(3), 0, Row(4), 0, _
                                                  Row(5), 0, Row(6), 0, _
                                                  Row(7), 0, Report, "", 0)

                End With

            Next

            ' One footer note is written while NIter is short of Limit, and a different note at
            ' the final look when Limit equals Anchor. In any other case, no footer is written.
            If NIter < Limit Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, Report, 0)
            ElseIf NIter = Limit And Limit = Anchor Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, Report, 0)
            End If

            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], _
                                                     1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
