' Writes two per-row tables into _outputDocument for the first model in SCr. The first lists each
' row's level with formatted stored statistics and a symmetric interval. The second lists a scaled
' mean and zero-inflated negative-binomial probabilities for up to five counts taken from ECnt.
' Both methods follow the same steps: stop early when the row count exceeds
' GlobalSettings.DefaultRowHeight, reset _printedRowCount so the header is written once, poll
' ChartHelpers for cancellation, fill the shared _printBuffer one row at a time from
' _firstModelRows, and finish with a keep-together layout call.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class ZinbAnalysis

    Private Sub WriteObservationTable(ByRef SCr As ZENDEZO.ZINBRegSumType, ByRef SEIsub As ZENDEZO.ZINBSubModelType)

        Dim I As Integer
        Dim Y As String
        Dim Lower As Double
        Dim Upper As Double

        ' When there are more than GlobalSettings.DefaultRowHeight rows, the whole table is
        ' skipped, including the header and the layout call.
        If (SCr.Models(0).NumRows.Total > GlobalSettings.DefaultRowHeight) Then Exit Sub

        ' The header block below runs only when _printedRowCount is zero. Because the counter goes
        ' up on every pass, that happens only for the first row.
        _printedRowCount = 0

        For I = 1 To SCr.Models(0).NumRows.Total

            ' Cancellation is polled on rows 10, 20, 30 and so on, and also once when the header
            ' is written.
            If (I Mod 10 = 0) Then
                Call ChartHelpers.PollForCancel()
            End If

            If (_printedRowCount = 0) Then
                Call ChartHelpers.PollForCancel()
                Y = SCr.Models(0).YName
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(769760), 0, _outputDocument)
                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1037009), 0, _outputDocument)
                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(316953), 0, StringTable.ReadString(1413100), 0, StringTable.ReadString(1123821), 0, StringTable.ReadString(672916), 0, StringTable.ReadString(991094) & SCr.CcStr & StringTable.ReadString(991125), 0, _outputDocument)
                Call AutoReportModule.Invoke("", 0, Y, 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1413119), 0, StringTable.ReadString(1413138), 0, StringTable.ReadString(1413157), 0, StringTable.ReadString(1413182), 0, _outputDocument)
                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(997027), 0, StringTable.ReadString(1413235), 0, StringTable.ReadString(1413238), 0, StringTable.ReadString(1127260), 0, StringTable.ReadString(370220), 0, StringTable.ReadString(85614), 0, _outputDocument)
            End If

            _printedRowCount = _printedRowCount + 1

            ' ReDim without Preserve gives each row a fresh buffer, so no values carry over from
            ' the previous row. Slot 0 is unused, and slots 1 to 8 are the eight columns passed to
            ' AppendValues.
            ReDim _printBuffer(8)

            With _firstModelRows(I)
                _printBuffer(1) = .Level
                _printBuffer(2) = ListSamples.FormatNumberValue(.Margin, _formatMasks(7))
                _printBuffer(3) = ListSamples.FormatNumberValue(.Xi, _formatMasks(9))
                _printBuffer(4) = ListSamples.FormatNumberValue(.Eta, _formatMasks(9))
                _printBuffer(5) = ListSamples.FormatNumberValue(.Zeta, _formatMasks(9))
                _printBuffer(6) = ListSamples.FormatNumberValue(.Omega, _formatMasks(9))

                ' The interval is symmetric around Zeta, with a half-width of ZAlpha times Omega.
                ' For example, Zeta 2, ZAlpha 1.96 and Omega 0.5 give 1.02 to 2.98.
                Lower = .Zeta - SCr.ZAlpha * .Omega
                Upper = .Zeta + SCr.ZAlpha * .Omega

                _printBuffer(7) = ListSamples.FormatScaledValue(_precisionDigits, Lower, _formatMasks(9))
                _printBuffer(8) = ListSamples.FormatScaledValue(_precisionDigits, Upper, _formatMasks(9))
            End With

            Call AutoReportModule.AppendValues(_printBuffer(1), _displayFlags, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _printBuffer(6), _displayFlags, _printBuffer(7), _displayFlags, _printBuffer(8), _displayFlags, _outputDocument, "", 0)

        Next I

        ' Once every row has been appended, the block is laid out to stay together, using the same
        ' arguments as the expected-counts table.
        Call AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

    Private Sub WriteExpectedCounts(ByRef SCr As ZENDEZO.ZINBRegSumType, ByRef SEIsub As ZENDEZO.ZINBSubModelType)

        ' This uses the same row-count guard as the observation table, so a long model produces
        ' neither table.
        If (SCr.Models(0).NumRows.Total > GlobalSettings.DefaultRowHeight) Then Exit Sub

        _printedRowCount = 0

        Dim A As Double
        Dim U As Double
        Dim T As Double
        Dim Logy() As Double
        Dim LogU As Double
        Dim ExpOne As Double

        ExpOne = Exp(1.0#)
        ' U is the reciprocal of Beta(0). A zero Beta(0) is mapped to U = 1 so the division is
        ' never by zero. For example, Beta(0) of 0.5 gives U = 2.
        A = SEIsub.Beta(0)

        If (A = 0.0#) Then
            U = 1.0#
        Else
            U = 1.0# / A
        End If

        LogU = SpecialFunctions.LogGamma(U)

        'calculate gamma part of ln f(yi) one time for all counts

        ReDim Logy(SCr.NumECnts)

        ' T is lnΓ(U), the term subtracted from every count's coefficient.
        T = SpecialFunctions.LogGamma(U)

        Dim J As Integer
        Dim y As Double
        Dim U1 As Double
        Dim U2 As Double
        Dim I As Integer
        Dim Precision As Integer
        Dim tmp1 As String
        Dim tmp2 As String
        Dim I1 As Integer
        Dim RR As Double
        Dim Mean1 As Double
        Dim Lambda As Double
        Dim LogT As Double
        Dim K As Integer
        Dim Prob As Double
        Dim Cnt As Double
        Dim LogyZero As Double
        Dim P0 As Double
        Dim ProbZero As Double
        Dim LogyK As Double
        Dim P1 As Double
        Dim Q1 As Double
        Dim Num As Double

        ' Logy(J) holds lnΓ(y+U) − lnΓ(y+1) − lnΓ(U), the log negative-binomial coefficient for
        ' ECnt(J). A zero count is stored as 0, which agrees with the formula, since lnΓ(U) −
        ' lnΓ(1) − lnΓ(U) is 0.
        For J = 1 To SCr.NumECnts

            y = SCr.ECnt(J)

            If (y = 0.0#) Then
                Logy(J) = 0.0#
            Else
                U1 = SpecialFunctions.LogGamma(y + 1)
                U2 = SpecialFunctions.LogGamma(y + U)
                Logy(J) = U2 - U1 - T
            End If
        Next J

        For I = 1 To SCr.Models(0).NumRows.Total

            If (I Mod 10 = 0) Then
                Call ChartHelpers.PollForCancel()
            End If

            If (_printedRowCount = 0) Then

                Call ChartHelpers.PollForCancel()

                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1113495) & ListSamples.FormatNumberValue(SCr.Exposure, _formatMasks(7)), 0, _outputDocument)

                ' The header captions depend on what MinInt returns for NumECnts and 5. A value of
                ' 0 gives two blank captions, 1 and 2 each have their own wording, and any larger
                ' value leaves the first caption blank.
                Precision = SpecialFunctions.MinInt(SCr.NumECnts, 5)

                Select Case Precision
                    Case 0
                        tmp1 = ""
                        tmp2 = ""
                    Case 1
                        tmp1 = StringTable.ReadString(1113548)
                        tmp2 = StringTable.ReadString(1113581)
                    Case 2
                        tmp1 = StringTable.ReadString(1113598) & CStr(Precision) & StringTable.ReadString(1113625)
                        tmp2 = StringTable.ReadString(946739) & CStr(Precision) & StringTable.ReadString(1113660)
                    Case Else
                        tmp1 = ""
                        tmp2 = StringTable.ReadString(946739) & CStr(Precision) & StringTable.ReadString(1113679)
                End Select

                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(181901), 0, tmp1, 0, _outputDocument)
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(659499), 0, tmp2, 0, _outputDocument)

                ' The header row shows the first five entries of ECnt. Slots past NumECnts keep
                ' their ReDim default.
                ReDim _printBuffer(5)
                For I1 = 1 To 5
                    If (I1 <= SCr.NumECnts) Then
                        _printBuffer(I1) = SCr.ECnt(I1)
                    End If
                Next

                Call AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(971145), 0, _printBuffer(1), 0, _printBuffer(2), 0, _printBuffer(3), 0, _printBuffer(4), 0, _printBuffer(5), 0, _outputDocument)

            End If

            _printedRowCount = _printedRowCount + 1

            ReDim _printBuffer(7)

            With _firstModelRows(I)
                _printBuffer(1) = .Level

                ' A non-positive Kappa is replaced by 1 so the divisions below stay defined.
                RR = .Kappa

                If (RR <= 0.0#) Then RR = 1.0#

                ' Both the mean and Lambda are divided by RR and then multiplied by Exposure. For
                ' example, Zeta 3, Kappa 1.5 and Exposure 2 give a mean of 4.
                Mean1 = .Zeta / RR * SCr.Exposure

                _printBuffer(2) = ListSamples.FormatScaledValue(_precisionDigits, Mean1, _formatMasks(9))

                Lambda = .Xi / RR * SCr.Exposure

                ' If Lambda is not positive, the count cells (slots 3 to 7) stay at their ReDim
                ' defaults.
                If (Lambda > 0.0#) Then

                    LogT = Log(Lambda)

                    ' Count K fills slot K+2, so counts 1 to 5 go into columns 3 to 7. Any K
                    ' beyond NumECnts leaves its slot unset.
                    For K = 1 To 5

                        Prob = -1.7E+308

                        If (K <= SCr.NumECnts) Then

                            Cnt = SCr.ECnt(K)

                            If (Cnt = 0.0#) Then

                                LogyZero = Logy(K)

                                If ((U + Lambda) > 0.0#) Then
                                    P0 = U / (U + Lambda)
                                    If (P0 > 0.0#) Then

                                        ' For a zero count, the inflation weight Eta is mixed with
                                        ' the negative-binomial zero term P0^U. With U 1, Lambda 1
                                        ' and Eta 0.2, P0 is 0.5 and the result is 0.2 + 0.8 × 0.5
                                        ' = 0.6.
                                        ProbZero = .Eta + (1.0# - .Eta) * Pow(P0, U)

                                        _printBuffer(K + 2) = ListSamples.FormatNumberValue(ProbZero, _formatMasks(5))

                                    End If
                                End If
                            Else

                                LogyK = Logy(K)

                                If ((U + Lambda) > 0.0#) Then
                                    P1 = U / (U + Lambda)
                                    Q1 = Lambda / (U + Lambda)
                                    If (P1 > 0.0# And Q1 > 0.0#) Then
                                        ' Num is the log negative-binomial probability: U·ln P1 +
                                        ' Cnt·ln Q1 plus the precomputed coefficient. With U 1,
                                        ' Lambda 1 and Cnt 1, P1 = Q1 = 0.5 and Logy(K) is lnΓ(2)
                                        ' − lnΓ(2) − lnΓ(1) = 0, so Num is ln 0.25.
                                        Num = U * Log(P1) + Cnt * Log(Q1)
                                        Num = Num + Logy(K)

                                        ' The probability is written only when Num is at most e
                                        ' (about 2.718); otherwise the slot stays unset.
                                        If (Num <= ExpOne) Then

                                            ' The non-zero probability is scaled by 1 − Eta.
                                            ' Continuing the example with Eta 0.2, 0.25 × 0.8
                                            ' gives 0.2.
                                            Prob = Exp(Num) * (1.0# - .Eta)

                                            _printBuffer(K + 2) = ListSamples.FormatNumberValue(Prob, _formatMasks(5))

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End With

            ' Each row has seven columns: the level, the scaled mean and five count probabilities.
            Call AutoReportModule.AppendValues(_printBuffer(1), _displayFlags, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _printBuffer(6), _displayFlags, _printBuffer(7), _displayFlags, _outputDocument, "", 0)
        Next I

        ' The table is laid out to stay together with the same settings as the observation table.
        Call AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
