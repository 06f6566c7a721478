' Builds report tables from the `_looks` array into the shared `Buffer`. Each routine writes its
' heading block on the first pass of its loop. Each row then refills the shared `Cells` array at
' indices 1 to 7, appends them as one seven-column row, and finally applies a keep-together layout
' to the whole buffer. `start` is reset to zero and counts the rows appended, so a caller reads it
' back as the row count.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Array
Imports RENLEVO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    Private Sub WriteSummaryReport(ByVal numWorks As Integer, ByRef start As Integer)
        Dim first_time As Integer = 0
        start = 0
        For j As Integer = 1 To numWorks
            ' `start` and `first_time` are both zero only before the first row, so the heading is
            ' written once. If `numWorks` is below 1 the loop never runs: no heading or rows are
            ' written, `start` stays 0, and the layout call below still runs.
            If start = 0 Or first_time = 0 Then
                first_time = 1
                AutoReportModule.SetReportTitleOnly("Calculation Time Required for Worksheet " & numWorks.ToString, 0, Buffer)
                AutoReportModule.Invoke("", 0, " Mean of C - Mean of A", 0, "Variance of C - Variance of A", 0, "Var = ((N1-1)S1^2 + (N2-1)S2^2) / (N1+N2-2)", 0, "SE = Sqrt(Var * (1/N1 + 1/N2))", 0, "DF = N1 + N2 - 2", 0, "T = (Mean Differences - Ho Diff) / SE", 0, Buffer)


            End If
            ' Reallocating gives each row fresh empty slots 0 to 10, so no value carries over from
            ' the previous row; only slots 1 to 7 are filled and appended.
            ReDim Cells(10)
            Dim k As Integer = 0

            With _looks(numWorks)

                k += 1
                Cells(k) = j.ToString
                k += 1
                ' Inside the With block, `N1` comes from `_looks(numWorks)`, while the means and
                ' spread come from `_looks(j)`.
                Cells(k) = ListSamples.FormatNumberValue(.N1(j), 0)
                k += 1
                ' The third column is the count times the first mean, e.g. N1 = 20 and mean 2.5
                ' give 50.
                Cells(k) = ListSamples.FormatNumberValue(.N1(j) * _looks(j).M1.Mean, 0)
                k += 1
                Cells(k) = ListSamples.FormatNumberValue(_looks(j).M1.Mean, Sig2KFormat)
                k += 1
                Cells(k) = ListSamples.FormatNumberValue(_looks(j).M2.Mean, Sig2KFormat)
                k += 1
                Cells(k) = ListSamples.FormatNumberValue(_looks(j).Diff, Sig2KFormat)
                k += 1
                Cells(k) = ListSamples.FormatNumberValue(_looks(j).Dif.StdDev, Sig2KFormat)


            End With
            start += 1
            ' Seven cells per row, matching the seven header columns passed to `Invoke` above.
            Call AutoReportModule.AppendValues(Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Buffer, "", 0)


        Next

        AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub
    Private Sub WriteSection(ByVal numWorks As Integer, ByRef start As Integer)


        Dim first_time As Integer = 0
        start = 0
        Dim titleRow3(), titleRow2(), titleRow1() As String
        Dim prefix As String


        ' This loop runs to `Count`, not `numWorks`, so rows past `numWorks` are also written,
        ' marked by the "Sum of " prefix below.
        For j As Integer = 1 To Count
            If start = 0 Or first_time = 0 Then
                first_time = 1
                AutoReportModule.SetReportTitleOnly("Calculation Time Required for Worksheet " & numWorks.ToString, 0, Buffer)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(numWorks).InfoMaxVal(numWorks), ValueFormat), 0, Buffer, 3)
                AutoReportModule.AppendFormattedNumber("Hypothesis Test Information:", 0, _looks(0).AltHypoStr, 0, Buffer, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Buffer, 3)
                ' Three header rows of seven entries each, one entry per data column appended
                ' later.
                titleRow1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                titleRow2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193437), StringTable.ReadString(1127214), StringTable.ReadString(1127237), StringTable.ReadString(121311), StringTable.ReadString(121311)}
                titleRow3 = New String() {"", StringTable.ReadString(1122249), StringTable.ReadString(1122249), StringTable.ReadString(193437), StringTable.ReadString(193437), " Mean of C - Mean of A", "SE = Sqrt(Var * (1/N1 + 1/N2))"}
                AutoReportModule.Invoke(titleRow1(0), 0, titleRow1(1), 0, titleRow1(2), 0, titleRow1(3), 0, titleRow1(4), 0, titleRow1(5), 0, titleRow1(6), 0, Buffer)
                AutoReportModule.Invoke(titleRow2(0), 0, titleRow2(1), 0, titleRow2(2), 0, titleRow2(3), 0, titleRow2(4), 0, titleRow2(5), 0, titleRow2(6), 0, Buffer)
                AutoReportModule.Invoke(titleRow3(0), 0, titleRow3(1), 0, titleRow3(2), 0, titleRow3(3), 0, titleRow3(4), 0, titleRow3(5), 0, titleRow3(6), 0, Buffer)

            End If
            ReDim Cells(10)
            Dim k As Integer = 0

            With _looks(numWorks)

                If j > numWorks Then
                    prefix = "Sum of "
                Else
                    prefix = ""
                End If
                k += 1
                Cells(k) = j.ToString
                k += 1
                Cells(k) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(j), PropsFormat)
                ' When `numWorks`, `j`, `Count` and `Threshold` all coincide, the third column
                ' shows a ratio instead, e.g. 30 / 120 gives 0.25, prefixed with "Sum of ".
                If numWorks = Count And j = Count And Count = Threshold Then
                    k += 1
                    Cells(k) = "Sum of " & ListSamples.FormatNumberValue(_looks(Count).InfoVal(Count) / _looks(0).InfoVal(Count), PropsFormat)
                Else
                    k += 1
                    Cells(k) = prefix & ListSamples.FormatNumberValue(.InfoPropsAct(j), PropsFormat)
                End If

                ' Large negative sentinel, kept when the guard below fails. Otherwise the value is
                ' the proportion times `InfoMaxVal(numWorks)`, e.g. 0.4 × 50 = 20. The guard tests
                ' `InfoMaxVal(j)`, while the product uses index `numWorks`.
                Dim diff As Double = -1.7E+308
                If _looks(0).InfoMaxVal(j) > 0 And _looks(0).InfoPropsAct(j) >= 0 Then
                    diff = _looks(0).InfoPropsAct(j) * _looks(0).InfoMaxVal(numWorks)
                End If
                k += 1
                Cells(k) = ListSamples.FormatNumberValue(diff, ValueFormat)
                k += 1
                Cells(k) = prefix & ListSamples.FormatNumberValue(.InfoVal(j), ValueFormat)
                k += 1
                Cells(k) = prefix & ListSamples.FormatNumberValue(.N1(j), N1Format)
                k += 1
                ' The last column repeats the same `Sig2K(0)` value on every row.
                Cells(k) = ListSamples.FormatNumberValue(_looks(0).Sig2K(0), Sig2KFormat)


            End With
            start += 1
            Call AutoReportModule.AppendValues(Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Cells(7), 0, Buffer, "", 0)


        Next

        ' Only one footer can apply. If `numWorks` exceeds `Count`, or equals it while `Count`
        ' differs from `Threshold`, no footer is written.
        If numWorks < Count Then
            AutoReportModule.AddFooterText("Will show cumulative", 0, Buffer, 0)
        ElseIf numWorks = Count And Count = Threshold Then
            AutoReportModule.AddFooterText("Sums are not cumulative", 0, Buffer, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub


End Class
End Namespace
