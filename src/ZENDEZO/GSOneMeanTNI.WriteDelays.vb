' Writes one report section for an interim look, made of a title, a block of information and power
' values, and a three-column table with one row per enabled delete case showing its delta and its
' CPwr value. The caller passes the look index and gets back in JOld the number of cases counted,
' and the loop also uses that count to decide when the header block is written. Case 1 is gated by
' DelDesignFlag, case 2 by DelDataFlag and later cases by DelCustomFlag, and all of these flags
' are read from look 0. Nothing happens when Ind is not below _lookCount.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

  'Locals
    Private Sub WriteDelays(ByVal Ind As Integer, ByRef JOld As Integer)

        'Locals
        Dim Lp As Integer
        ' J records whether the header block has been written in this call, and JOld is reset to 0
        ' so the caller receives a count for this look only.
        Dim J As Integer
        Dim d As Object

        If Ind < _lookCount Then
            J = 0
            JOld = 0
            ' The cumulative value at index 0 for this look is cleared before anything is printed.
            _looks(Ind).BE.LoSpentCum(0) = 0.0

            'Set up table variables used in printing
            d = SpecialFunctions.CountCombinations(Ind, _lookCount - 1)
            Lp = 0
            ' The number of delete cases and their flags always come from look 0, while the deltas
            ' and power values come from look Ind.
            For i = 1 To _looks(0).NumDels
                ' A disabled design or data case jumps straight to SkipPrint, so it writes nothing
                ' and leaves JOld unchanged.
                If i = 1 And _looks(0).DelDesignFlag = 0 Then
                    GoTo SkipPrint
                End If
                If i = 2 And _looks(0).DelDataFlag = 0 Then
                    GoTo SkipPrint
                End If

                ' The header is written on the first case that is not skipped, since J starts at
                ' 0. Because of the Or, it is written again on a later case while JOld is still 0.
                If JOld = 0 Or J = 0 Then
                    J = 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Ind.ToString, 0, _reportContext)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Ind).InfoMaxVal(Ind), MaxValFormat), 0, _reportContext, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(Ind).InfoVal(Ind), MaxValFormat), 0, _reportContext, 3)
                    ' The ratio line is left out when the maximum is zero or less, so the division
                    ' never runs on such a denominator; for example, 0.6 over 1.2 prints 0.5.
                    If _looks(Ind).InfoMaxVal(Ind) > 0.0 Then
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(Ind).InfoVal(Ind) / _looks(Ind).InfoMaxVal(Ind), PropsActFormat), 0, _reportContext, 3)
                    End If
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(Ind).PPwr, LastValueFormat), 0, _reportContext, 3)
                    Dim heading1() As String = {StringTable.ReadString(1123808), StringTable.ReadString(943570), StringTable.ReadString(1123821)}
                    Dim heading2() As String = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(1123844)}
                    AutoReportModule.Invoke(heading1(0), 0, heading1(1), 0, heading1(2), 0, _reportContext)
                    AutoReportModule.Invoke(heading2(0), 0, heading2(1), 0, heading2(2), 0, _reportContext)
                End If

                'Check for special delete cases
                ReDim RowValues(10)
                ' RowValues is rebuilt on each pass and filled from index 1, so Lp ends at 3 when
                ' a row is built and stays 0 otherwise.
                Lp = 0
                ' Look 0 prints no table rows. In its Else branch every case that reaches this
                ' point is still counted in JOld, custom cases included, whatever DelCustomFlag
                ' holds.
                If Ind > 0 Then
                    Select Case i

                        Case 1 'Delta
                            If _looks(0).DelDesignFlag <> 0 Then
                                Lp = Lp + 1
                                RowValues(Lp) = StringTable.ReadString(602227)
                                Lp = Lp + 1
                                RowValues(Lp) = ListSamples.FormatNumberValue(_looks(Ind).Del(i).Delta, LastValueFormat)
                                Lp = Lp + 1
                                RowValues(Lp) = ListSamples.FormatNumberValue(_looks(Ind).CPwr(i), LastValueFormat)
                            End If

                        Case 2
                            If _looks(0).DelDataFlag <> 0 Then
                                Lp = Lp + 1
                                RowValues(Lp) = StringTable.ReadString(201744)
                                Lp = Lp + 1
                                RowValues(Lp) = ListSamples.FormatNumberValue(_looks(Ind).Del(i).Delta, LastValueFormat)
                                Lp = Lp + 1
                                RowValues(Lp) = ListSamples.FormatNumberValue(_looks(Ind).CPwr(i), LastValueFormat)
                            End If

                        Case Else
                            If _looks(0).DelCustomFlag <> 0 Then
                                Lp = Lp + 1
                                ' Custom cases are numbered from 1, so i = 3 gets the label with 1
                                ' and i = 4 gets the label with 2.
                                RowValues(Lp) = StringTable.ReadString(1123867) & (i - 2).ToString
                                Lp = Lp + 1
                                RowValues(Lp) = ListSamples.FormatNumberValue(_looks(Ind).Del(i).Delta, LastValueFormat)
                                Lp = Lp + 1
                                RowValues(Lp) = ListSamples.FormatNumberValue(_looks(Ind).CPwr(i), LastValueFormat)
                            End If

                    End Select

                    ' Only rows that were actually built are appended and counted in JOld.
                    If Lp > 0 Then
                        JOld = JOld + 1
                        AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, _reportContext, "", 0)
                    End If

                Else
                    'Not Ind>0
                    JOld = JOld + 1
                End If

SkipPrint:
            Next i

            AutoReportModule.AddFooterText(StringTable.ReadString(1123870), 0, _reportContext, 0)
            ' After the loop, the footer is added and the whole section is laid out as one
            ' keep-together block using fixed layout values.
            AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If

    End Sub

End Class
End Namespace
