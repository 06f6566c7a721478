' Builds the multiple-comparison tables of a statistics report from a filled ResultSet, choosing
' one of four layouts by results.TestType (23 to 26). Any other value writes nothing once the
' critical values are computed. ComputeCriticalValues runs first. Each case then reads group
' names, counts, statistics and the mean square error from results, formats numbers through
' ListSamples.FormatNumberValue and appends rows to report through AutoReportModule. Each table
' opens with WriteTestHeader and ends with AppendTestReference and ApplyKeepTogetherLayout, which
' case 23 applies per group block instead. Row arrays are filled at indices 1 to 7, leaving index
' 0 unused.
Namespace Reporting
Partial Module StatTestReporter

    ''' <summary>
    ''' Both arguments are ByRef: results is written to (CurrentGroup in case 23, plus whatever
    ''' ComputeCriticalValues fills), and rows are appended to report.
    ''' </summary>
    Public Sub ReportMultipleComparisons(ByRef results As ResultHolder.ResultSet, ByRef report As Reporting2.HeType)

        ' The critical values are filled first because cases 23 to 25 read ExactRangeValues,
        ' ExactCriticalValues and TestValue while building rows.
        Call ComputeCriticalValues(results)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim LowerLimit As Double
        Dim UpperLimit As Double
        Dim Print As Integer
        Dim Mean_Diff_Alpha As Double
        Dim Diff As Double
        Dim SE_Mean_Diff As Double
        Dim TempValue As Double
        Dim Prob As Double
        Dim v1 As Double
        Dim v2 As Double
        ' Used only by case 24, where it is sized to NumGroups on each call so that indices 1 to
        ' NumGroups are valid.
        Dim MinDelta() As Double

        Select Case results.TestType

        ' For each group i there is one block listing every other group k, with Diff =
        ' Statistics(k) - Statistics(i) and an interval of half-width SE * |ExactRangeValues(i)|.
        ' Example: means 10 and 15, MSE 4 and counts 4 and 4 give SE = sqrt(4*0.5) = 1.414. With a
        ' range value of 2 the half-width is 2.828, so for i=1, k=2 the interval is 2.172 to
        ' 7.828.
        Case 23

            For i = 1 To results.NumGroups
                results.CurrentGroup = i
                ' Print is reset for each i, so every group block gets its own header before its
                ' first row. With a single group no row or header is written.
                Print = 0
                For j = 1 To results.NumGroups
                    k = j
                    If (i <> k) Then
                        If (Print = 0) Then
                            Call WriteTestHeader(i, results, report)
                        End If
                        Print = 1
                        Dim row(7) As Object
                        row(1) = results.GroupNames(k)
                        row(2) = results.GroupCounts(k)
                        row(3) = ListSamples.FormatNumberValue(results.Statistics(k), results.Format.Mean)
                        Diff = results.Statistics(k) - results.Statistics(i)
                        If (results.MeanSquareError > 0.0) Then
                            SE_Mean_Diff = System.Math.Sqrt(results.MeanSquareError * (1 / results.GroupCounts(k) + 1 / results.GroupCounts(i)))
                            Mean_Diff_Alpha = SE_Mean_Diff * System.Math.Abs(results.ExactRangeValues(i))
                            LowerLimit = Diff - Mean_Diff_Alpha
                            UpperLimit = Diff + Mean_Diff_Alpha
                            ' Because the half-width goes through Abs, LowerLimit never exceeds
                            ' UpperLimit, so at most one of these two marks is set. An interval
                            ' spanning zero leaves column 7 empty.
                            If (UpperLimit < 0.0) Then
                                row(7) = StringTable.ReadString(306717)
                            End If
                            If (LowerLimit > 0.0) Then
                                row(7) = StringTable.ReadString(42596)
                            End If
                        Else
                            ' Without a positive mean square error no interval is computed: both
                            ' limits are formatted as -1.7E+308, and column 7 stays empty.
                            LowerLimit = -1.7E+308
                            UpperLimit = -1.7E+308
                        End If
                        row(4) = ListSamples.FormatNumberValue(Diff, results.Format.Mean)
                        row(5) = ListSamples.FormatNumberValue(LowerLimit, results.Format.Mean)
                        row(6) = ListSamples.FormatNumberValue(UpperLimit, results.Format.Mean)
                        Call AutoReportModule.AppendValues(row(1), 0, row(2), results.ColumnFormat, row(3), results.ColumnFormat, row(4), results.ColumnFormat, row(5), results.ColumnFormat, row(6), results.ColumnFormat, row(7), 0, report, "", results.RowFormat)
                    End If
                Next j
                Call AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, report)
                ' The first block is marked First, and the last gets the test reference and is
                ' marked Last. With NumGroups = 1 only the First branch runs, so no reference is
                ' appended.
                If (i = 1) Then
                    Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.First, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                ElseIf (i = results.NumGroups) Then
                    Call AppendTestReference(results, report)
                    Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Last, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                Else
                    Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Middle, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                End If
            Next i

        ' Two passes are needed: the first pass fills MinDelta for every group, and the second
        ' pass reads MinDelta(j) of the other groups, so the first pass must finish before any row
        ' is built.
        Case 24

            Print = 0
            ReDim MinDelta(results.NumGroups)
            For i = 1 To results.NumGroups
                ' Starting at 1.7E+308 lets the first v2 replace it. MinDelta(i) then becomes the
                ' minimum over j of Diff + SE*|ExactCriticalValues(i)|, raised to 0 whenever it
                ' drops below. Example: means 10 and 12, SE 1.414 and critical value 2 give, for
                ' i=1, v2 = -2 + 2.828 = 0.828.
                MinDelta(i) = System.Math.Abs(-1.7E+308)
                For j = 1 To results.NumGroups
                    If (i <> j) Then
                        Diff = results.Statistics(i) - results.Statistics(j)
                        If (results.MeanSquareError > 0.0) Then
                            SE_Mean_Diff = System.Math.Sqrt(results.MeanSquareError * (1 / results.GroupCounts(j) + 1 / results.GroupCounts(i)))
                            v2 = Diff + SE_Mean_Diff * System.Math.Abs(results.ExactCriticalValues(i))
                            If (v2 < MinDelta(i)) Then
                                MinDelta(i) = v2
                            End If
                            If (MinDelta(i) < 0.0) Then
                                MinDelta(i) = 0.0
                            End If
                        Else
                            ' A non-positive mean square error makes MinDelta(i) negative, so this
                            ' group fails the MinDelta(j) > 0 check in the second pass.
                            MinDelta(i) = -1.7E+308
                        End If
                    End If
                Next j
            Next i

            For i = 1 To results.NumGroups
                ' Print is never reset in this case, so the header is written once, for i=1.
                If (Print = 0) Then
                    Call WriteTestHeader(i, results, report)
                End If
                Print = 1
                ' LowerLimit becomes the smallest Diff against the other groups. UpperLimit starts
                ' at 0 and only falls: it takes the smallest v1 over groups j whose MinDelta is
                ' positive, and it is never allowed above 0.
                LowerLimit = System.Math.Abs(-1.7E+308)
                UpperLimit = 0.0
                Dim row(7) As Object
                row(1) = results.GroupNames(i)
                row(2) = results.GroupCounts(i)
                row(3) = ListSamples.FormatNumberValue(results.Statistics(i), results.Format.Mean)
                For j = 1 To results.NumGroups
                    If (i <> j) Then
                        Diff = results.Statistics(i) - results.Statistics(j)
                        If (Diff < LowerLimit) Then
                            LowerLimit = Diff
                        End If
                        If (results.MeanSquareError > 0.0) Then
                            If (MinDelta(j) > 0.0) Then
                                SE_Mean_Diff = System.Math.Sqrt(results.MeanSquareError * (1 / results.GroupCounts(j) + 1 / results.GroupCounts(i)))
                                ' Continuing the example with i=2, j=1, MinDelta(1) = 0.828 and
                                ' critical value 2, v1 = 2 - 2.828 = -0.828, which becomes
                                ' UpperLimit.
                                v1 = Diff - SE_Mean_Diff * System.Math.Abs(results.ExactCriticalValues(j))
                                If (UpperLimit > v1) Then
                                    UpperLimit = v1
                                End If
                                If (UpperLimit > 0.0) Then
                                    UpperLimit = 0.0
                                End If
                            End If
                        Else
                            UpperLimit = -1.7E+308
                        End If
                    End If
                Next j
                ' Two suffix strings can be appended to the group name, one when UpperLimit stayed
                ' at 0 and one when MinDelta(i) is 0. Both may apply to the same row.
                If (UpperLimit = 0.0) Then
                    row(1) = row(1) & StringTable.ReadString(1262044)
                End If
                If (MinDelta(i) = 0.0) Then
                    row(1) = row(1) & StringTable.ReadString(1262059)
                End If
                row(4) = ListSamples.FormatNumberValue(LowerLimit, results.Format.Mean)
                row(5) = ListSamples.FormatNumberValue(UpperLimit, results.Format.Mean)
                row(6) = ListSamples.FormatNumberValue(MinDelta(i), results.Format.Mean)
                ' Column 7 shows the group's own critical value, unsigned and in the
                ' test-statistic format.
                row(7) = ListSamples.FormatNumberValue(System.Math.Abs(results.ExactCriticalValues(i)), results.Format.TS)
                Call AutoReportModule.AppendValues(row(1), 0, row(2), results.ColumnFormat, row(3), results.ColumnFormat, row(4), results.ColumnFormat, row(5), results.ColumnFormat, row(6), results.ColumnFormat, row(7), 0, report, "", results.RowFormat)
            Next i

            Call AppendTestReference(results, report)

            Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        ' A single header is followed, per group, by a label row and then one row per other group.
        ' The half-width is SE*|TestValue| / GlobalSettings.SqrtTwo.
        Case 25

            Print = 0

            For i = 1 To results.NumGroups
                For j = 1 To results.NumGroups
                    k = j
                    If (Print = 0) Then
                        Call WriteTestHeader(i, results, report)
                    End If
                    Print = 1
                    Dim row(7) As Object
                    ' The j=1 pass writes the group's own row with columns 1 to 3 set and columns
                    ' 4 to 7 still Nothing. It also passes the wrapped string 529810 as the
                    ' trailing text. From the second group on, AppendRow is called first, before
                    ' the block's label row.
                    If (j = 1) Then
                        If (i > 1) Then
                            Call AutoReportModule.AppendRow(report)
                        End If
                        row(1) = results.GroupNames(i)
                        row(2) = results.GroupCounts(i)
                        row(3) = ListSamples.FormatNumberValue(results.Statistics(i), results.Format.Mean)
                        Call AutoReportModule.AppendValues(row(1), 0, _
                            row(2), results.ColumnFormat, _
                            row(3), results.ColumnFormat, _
                            row(4), results.ColumnFormat, _
                            row(5), results.ColumnFormat, _
                            row(6), results.ColumnFormat, _
                            row(7), 0, report, AutoReportModule.WrapText(StringTable.ReadString(529810)), results.RowFormat)
                    End If
                    If (k <> i) Then
                        row(1) = StringTable.ReadString(1753) & results.GroupNames(k)
                        row(2) = results.GroupCounts(k)
                        row(3) = ListSamples.FormatNumberValue(results.Statistics(k), results.Format.Mean)
                        Diff = results.Statistics(i) - results.Statistics(k)
                        If (results.MeanSquareError > 0.0) Then
                            SE_Mean_Diff = System.Math.Sqrt(results.MeanSquareError * (1 / results.GroupCounts(k) + 1 / results.GroupCounts(i)))
                            SE_Mean_Diff = SE_Mean_Diff * System.Math.Abs(results.TestValue) / GlobalSettings.SqrtTwo
                            LowerLimit = Diff - SE_Mean_Diff
                            UpperLimit = Diff + SE_Mean_Diff
                            ' Example: MSE 4 with counts 4 and 4 give a denominator of sqrt(2*0.5)
                            ' = 1, so means 10 and 15 yield TempValue 5. That value, NumGroups and
                            ' ErrorDF go to SolveForParameter, and its result fills column 7.
                            TempValue = System.Math.Abs(Diff) / System.Math.Sqrt(results.MeanSquareError / 2 * (1 / results.GroupCounts(k) + 1 / results.GroupCounts(i)))
                            Prob = DistributionFunctions.SolveForParameter(TempValue, results.NumGroups, results.ErrorDF)
                            row(7) = ListSamples.FormatNumberValue(Prob, results.Format.Prob)
                        Else
                            ' Without a positive mean square error no probability is computed, so
                            ' column 7 stays empty and both limits print as -1.7E+308.
                            LowerLimit = -1.7E+308
                            UpperLimit = -1.7E+308
                        End If
                        row(4) = ListSamples.FormatNumberValue(Diff, results.Format.Mean)
                        row(5) = ListSamples.FormatNumberValue(LowerLimit, results.Format.Mean)
                        row(6) = ListSamples.FormatNumberValue(UpperLimit, results.Format.Mean)
                        Call AutoReportModule.AppendValues(row(1), 0, row(2), results.ColumnFormat, row(3), results.ColumnFormat, row(4), results.ColumnFormat, row(5), results.ColumnFormat, row(6), results.ColumnFormat, row(7), 0, report, "", results.RowFormat)
                    End If
                Next j
            Next i

            Call AppendTestReference(results, report)

            Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        ' This case has the same block shape as case 25 but reads precomputed PValues,
        ' TestStatistics(i,k) and Probabilities(i,k) rather than using the mean square error. It
        ' passes 0 for every column format and never sets row(7).
        Case 26

            Print = 0

            For i = 1 To results.NumGroups
                For j = 1 To results.NumGroups
                    k = j
                    If (Print = 0) Then
                        Call WriteTestHeader(i, results, report)
                    End If
                    Print = 1
                    Dim row(7) As Object
                    If (j = 1) Then
                        If (i > 1) Then
                            Call AutoReportModule.AppendRow(report)
                        End If
                        row(1) = results.GroupNames(i)
                        row(2) = results.GroupCounts(i)
                        row(3) = ListSamples.FormatNumberValue(results.Statistics(i), results.Format.Mean)
                        ' The label row here uses the shorter AppendValues form with four values
                        ' before the report argument.
                        row(4) = ListSamples.FormatNumberValue(results.PValues(i), results.Format.Mean)
                        Call AutoReportModule.AppendValues(row(1), 0, _
                            row(2), 0, _
                            row(3), 0, _
                            row(4), 0, _
                            report, _
                            AutoReportModule.WrapText(StringTable.ReadString(529810)), _
                            results.RowFormat)
                    End If
                    If (k <> i) Then
                        row(1) = StringTable.ReadString(1753) & results.GroupNames(k)
                        row(2) = results.GroupCounts(k)
                        row(3) = ListSamples.FormatNumberValue(results.Statistics(k), results.Format.Mean)
                        row(4) = ListSamples.FormatNumberValue(results.PValues(k), results.Format.Mean)
                        row(5) = ListSamples.FormatNumberValue(results.TestStatistics(i, k), results.Format.TS)
                        row(6) = ListSamples.FormatNumberValue(results.Probabilities(i, k), results.Format.Prob)
                        Call AutoReportModule.AppendValues(row(1), 0, row(2), 0, row(3), 0, row(4), 0, row(5), 0, row(6), 0, report, "", results.RowFormat)
                    End If
                Next j
            Next i

            ' The reference and layout are applied once, after every group block has been written.
            Call AppendTestReference(results, report)

            Call AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Select

    End Sub

End Module
End Namespace
