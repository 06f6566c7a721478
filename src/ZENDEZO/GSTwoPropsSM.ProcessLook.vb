' Writes one report block for the look numbered XGrpNum. The block opens with its precision
' targets and power, then a two-line column title, then one row per enabled adjustment entry
' giving its label, delta and conditional power, and it closes with a footer and a keep-together
' layout. Rw returns the number of rows counted. The flags on look 0 decide which entries appear
' for every look.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

    Private Sub ProcessLook(ByVal XGrpNum As Integer, ByRef Rw As Integer)

        Dim j12, j, j3 As Integer

        ' Exits before Rw is reset, so for a look at or beyond StageCount the caller's Rw keeps
        ' its value and nothing is written.
        If XGrpNum >= StageCount Then Exit Sub
        j3 = 0

        Rw = 0
        ' The cumulative beta spent for this look is seeded at zero before any output.
        _looks(XGrpNum).BE.LoSpentCum(0) = 0.0#
        Dim PowerAll = SpecialFunctions.CountCombinations(XGrpNum, StageCount - 1)
        j12 = 0
        ' Entry 1 is gated by DelDesignFlag and entry 2 by DelDataFlag. Later entries are gated by
        ' DelCustomFlag and numbered from one, so j = 3 is labelled Custom #1.
        For j = 1 To _looks(0).NumDels
            If j = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
            If j = 2 And _looks(0).DelDataFlag = 0 Then Continue For
            ' The header is written while no header has been written yet or while no row has been
            ' counted so far.
            If Rw = 0 Or j3 = 0 Then
                j3 = 1
                AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1123558) & XGrpNum.ToString, 0, Report)

                AutoReportModule.AppendFormattedNumber("Std Cond Prec Target", 0, ListSamples.FormatNumberValue(_looks(XGrpNum).InfoMaxVal(XGrpNum), _deltaFormat), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber("N.E. Prec. Target", 0, ListSamples.FormatNumberValue(_looks(XGrpNum).InfoVal(XGrpNum), _deltaFormat), 0, Report, 3)

                ' The ratio is only printed when the maximum is positive, which avoids a division
                ' by zero; for example, InfoVal 0.8 over InfoMaxVal 1.0 prints 0.8.
                If _looks(XGrpNum).InfoMaxVal(XGrpNum) > 0 Then AutoReportModule.AppendFormattedNumber("Real Prec Target", 0, ListSamples.FormatNumberValue(_looks(XGrpNum).InfoVal(XGrpNum) / _looks(XGrpNum).InfoMaxVal(XGrpNum), _propsFormat), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber("Prec. Power", 0, ListSamples.FormatNumberValue(_looks(XGrpNum).PPwr, _powerFormat), 0, Report, 3)

                Dim TitRow1() As String = {"Beta Spent", "Beta Spent", "Type of "}
                Dim TitRow2() As String = {"Del. Info", "Delta of", "Power"}
                AutoReportModule.Invoke(TitRow1(0), 0, TitRow1(1), 0, TitRow1(2), 0, Report)
                AutoReportModule.Invoke(TitRow2(0), 0, TitRow2(1), 0, TitRow2(2), 0, Report)

            End If
            ' The buffer is cleared to 11 slots and filled from index 1, so slots 1 to 3 hold the
            ' label, delta and power.
            ReDim RowValues(10)
            j12 = 0
            If XGrpNum > 0 Then

                Select Case j
                    Case 1
                        If _looks(0).DelDesignFlag Then
                            j12 += 1
                            RowValues(j12) = "Mean Adjust: "
                            j12 += 1
                            RowValues(j12) = ListSamples.FormatNumberValue(_looks(XGrpNum).Del(j).Delta, _powerFormat)
                            j12 += 1 : RowValues(j12) = ListSamples.FormatNumberValue(_looks(XGrpNum).CPwr(j), _powerFormat)
                        End If
                    Case 2
                        If _looks(0).DelDataFlag Then
                            j12 += 1
                            RowValues(j12) = "Prop. Adjust: "
                            j12 += 1
                            RowValues(j12) = ListSamples.FormatNumberValue(_looks(XGrpNum).Del(j).Delta, _powerFormat)
                            j12 += 1
                            RowValues(j12) = ListSamples.FormatNumberValue(_looks(XGrpNum).CPwr(j), _powerFormat)
                        End If
                    Case Else
                        If _looks(0).DelCustomFlag Then
                            j12 += 1 : RowValues(j12) = "Custom #" + (j - 2).ToString
                            j12 += 1 : RowValues(j12) = ListSamples.FormatNumberValue(_looks(XGrpNum).Del(j).Delta, _powerFormat)
                            j12 += 1 : RowValues(j12) = ListSamples.FormatNumberValue(_looks(XGrpNum).CPwr(j), _powerFormat)
                        End If
                End Select
                ' j12 stays 0 when the entry's flag is off, so no row is appended and Rw is
                ' unchanged.
                If j12 > 0 Then
                    Rw += 1 : AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, Report, "", 0)
                End If
            Else
                ' For look 0 no row is written, but each entry that was not skipped still counts
                ' toward Rw.
                Rw += 1
            End If
        Next

        ' The footer and then the layout apply to the whole block written above.
        AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, Report, 0)
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
