' Writes two per-row tables into the shared ReportBuffer for the regression summary: one with
' estimates and normal-theory limits, and one with count probabilities at the report exposure.
' Both read rows from FirstGroupRecords and format cells through RowBuffer and ListSamples. Both
' write a header block only before the first row by tracking PrintedRowCount, poll for
' cancellation every tenth row, and finish with the same keep-together layout call. Each skips its
' table entirely when the row total exceeds GlobalSettings.DefaultRowHeight. The rate table
' precomputes log-gamma terms once and then evaluates zero-inflated negative binomial
' probabilities for each row.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode

    '----------------------------------------------------------------------------------------------------------
    '   Add prediction limits to Reg Sum Report
    '----------------------------------------------------------------------------------------------------------
    Private Sub WriteEstimatesTable(ByRef RegSum As ZIPRegSumType, ByRef SubModel As ZIPSubModelType)
        ' The row total is compared with a global setting; above it nothing is written, not even
        ' the header.
        If RegSum.Mdl(0).NumRows.Total > GlobalSettings.DefaultRowHeight Then Exit Sub

        ' PrintedRowCount is shared class state; resetting it here makes the header block print
        ' once, before row 1, since nothing in the loop sets it back to zero.
        PrintedRowCount = 0
        For i As Integer = 1 To RegSum.Mdl(0).NumRows.Total
            ' Cancellation is checked on every tenth row, e.g. rows 10, 20 and 30.
            If i Mod 10 = 0 Then ChartHelpers.PollForCancel()

            If PrintedRowCount = 0 Then
                ChartHelpers.PollForCancel()
                Dim r As String = RegSum.Mdl(0).YName
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(769760), 0, ReportBuffer)

                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(316991), 0, StringTable.ReadString(1413100), 0, StringTable.ReadString(1123821), 0, StringTable.ReadString(672916), 0, StringTable.ReadString(991094) & RegSum.CcStr & StringTable.ReadString(991125), 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, r, 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1413119), 0, StringTable.ReadString(1413138), 0, StringTable.ReadString(1414029), 0, StringTable.ReadString(1413182), 0, ReportBuffer)
                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(997027), 0, StringTable.ReadString(1413235), 0, StringTable.ReadString(1413238), 0, StringTable.ReadString(1127260), 0, StringTable.ReadString(370220), 0, StringTable.ReadString(85614), 0, ReportBuffer)
            End If

            PrintedRowCount += 1

            ' ReDim without Preserve clears RowBuffer, so no cell carries over from the previous
            ' row; index 0 is unused and cells 1 to 8 map to the eight columns.
            ReDim RowBuffer(8)
            With FirstGroupRecords(i)
                RowBuffer(1) = .Level
                RowBuffer(2) = ListSamples.FormatNumberValue(.Margin, FormatStrings(7))
                RowBuffer(3) = ListSamples.FormatNumberValue(.Xi, FormatStrings(9))
                RowBuffer(4) = ListSamples.FormatNumberValue(.Eta, FormatStrings(9))
                RowBuffer(5) = ListSamples.FormatNumberValue(.Zeta, FormatStrings(9))
                RowBuffer(6) = ListSamples.FormatNumberValue(.Omega, FormatStrings(9))

                ' Limits are Zeta plus or minus ZAlpha times Omega; with Zeta 5, Omega 2 and
                ' ZAlpha 1.96 they are 1.08 and 8.92. Unlike the other cells, they are formatted
                ' through DisplayScale.
                Dim Lower As Double = .Zeta - RegSum.ZAlpha * .Omega
                Dim Upper As Double = .Zeta + RegSum.ZAlpha * .Omega

                RowBuffer(7) = ListSamples.FormatScaledValue(DisplayScale, Lower, FormatStrings(9))
                RowBuffer(8) = ListSamples.FormatScaledValue(DisplayScale, Upper, FormatStrings(9))
            End With
            AutoReportModule.AppendValues(RowBuffer(1), TableFlags, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, RowBuffer(6), TableFlags, RowBuffer(7), TableFlags, RowBuffer(8), TableFlags, ReportBuffer, "", 0)
        Next i

        ' Closes the table block in ReportBuffer with fixed layout spacing; the same call ends the
        ' rate table.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


    '----------------------------------------------------------------------------------------------------------
    '   Add count-specific probabilities to Reg Sum Report
    '----------------------------------------------------------------------------------------------------------
    Private Sub WriteRateTable(ByRef RegSum As ZIPRegSumType, ByRef SubModel As ZIPSubModelType)
        If RegSum.Mdl(0).NumRows.Total > GlobalSettings.DefaultRowHeight Then Exit Sub

        PrintedRowCount = 0
        ' Alpha is e, about 2.718, and is used below as an upper bound on a log probability before
        ' a cell is written.
        Dim Alpha As Double = Exp(1)
        Dim k As Double = SubModel.Beta(0)
        Dim r As Double
        ' Beta(0) is taken as the dispersion k, and r = 1/k is the shape; a zero k falls back to r
        ' = 1 instead of dividing by zero.
        If k = 0.0# Then
            r = 1.0#
        Else
            r = 1 / k
        End If
        Dim LnGammaInv As Double = SpecialFunctions.LogGamma(r)
        Dim LnGammaCnt(RegSum.NumECnts) As Double
        Dim LnGammaK As Double = SpecialFunctions.LogGamma(r)
        ' For each nonzero count c, LnGammaCnt(c) holds ln Γ(c+r) − ln Γ(c+1) − ln Γ(r), the log
        ' of the negative binomial coefficient, computed once for all rows. Zero counts store 0
        ' because that coefficient is 1. With r = 2 and c = 1 it is ln 2.
        For c As Integer = 1 To RegSum.NumECnts
            Dim ki As Double = RegSum.ECnt(c)
            If ki = 0.0# Then
                LnGammaCnt(c) = 0.0#
            Else
                Dim LnGammaKi1 As Double = SpecialFunctions.LogGamma(ki + 1)
                Dim LnGammaKir As Double = SpecialFunctions.LogGamma(ki + r)
                LnGammaCnt(c) = LnGammaKir - LnGammaKi1 - LnGammaK
            End If
        Next
        For i As Integer = 1 To RegSum.Mdl(0).NumRows.Total
            If i Mod 10 = 0 Then ChartHelpers.PollForCancel()

            If PrintedRowCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1113495) & ListSamples.FormatNumberValue(RegSum.Exposure, FormatStrings(7)), 0, ReportBuffer)

                Dim Across1 As String
                Dim Across2 As String
                ' The table has five probability columns, so at most five counts are shown; the
                ' header wording depends on whether there are 0, 1, 2 or more counts.
                Dim NCnts As Integer = SpecialFunctions.Min(RegSum.NumECnts, 5)
                Select Case NCnts
                    Case 0
                        Across1 = ""
                        Across2 = ""
                    Case 1
                        Across1 = StringTable.ReadString(1113548)
                        Across2 = StringTable.ReadString(1113581)
                    Case 2
                        Across1 = StringTable.ReadString(1113598) & NCnts & StringTable.ReadString(1113625)
                        Across2 = StringTable.ReadString(946739) & NCnts & StringTable.ReadString(1113660)
                    Case Else
                        Across1 = ""
                        Across2 = StringTable.ReadString(946739) & NCnts & StringTable.ReadString(1113679)
                End Select

                AutoReportModule.Invoke("", 0, StringTable.ReadString(181901), 0, Across1, 0, ReportBuffer)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(659499), 0, Across2, 0, ReportBuffer)
                ' Header cells for counts beyond NumECnts stay empty after this ReDim.
                ReDim RowBuffer(5)
                For j As Integer = 1 To 5
                    If j <= RegSum.NumECnts Then
                        RowBuffer(j) = RegSum.ECnt(j)
                    End If
                Next j

                AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(971145), 0, RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, ReportBuffer)
            End If
            PrintedRowCount += 1

            ReDim RowBuffer(7)
            With FirstGroupRecords(i)
                RowBuffer(1) = .Level

                ' Kappa is the row's exposure; zero or negative values are treated as 1 so the
                ' division is defined.
                Dim Expos As Double = .Kappa
                If Expos <= 0.0# Then Expos = 1.0#
                ' Rescales to the report exposure: Zeta 4, Kappa 2 and Exposure 10 give 20.
                Dim U As Double = .Zeta / Expos * RegSum.Exposure
                RowBuffer(2) = ListSamples.FormatScaledValue(DisplayScale, U, FormatStrings(9))

                Dim Lambda As Double = .Xi / Expos * RegSum.Exposure

                ' With a non-positive mean, every probability cell in the row stays blank.
                If Lambda > 0.0# Then
                    For j As Integer = 1 To 5
                        If j <= RegSum.NumECnts Then
                            Dim cj As Double = RegSum.ECnt(j)
                            If cj = 0.0# Then
                                If r + Lambda > 0.0# Then
                                    Dim p0 As Double = r / (r + Lambda)
                                    If p0 > 0.0# Then
                                        ' A zero count mixes the inflation share Eta with the
                                        ' negative binomial zero term (r/(r+λ))^r: r 2, λ 2 and
                                        ' Eta 0.1 give 0.1 + 0.9 × 0.25 = 0.325.
                                        Dim Prob0 As Double = .Eta + (1.0# - .Eta) * p0 ^ r
                                        RowBuffer(j + 2) = ListSamples.FormatNumberValue(Prob0, FormatStrings(5))
                                    End If
                                End If
                            Else
                                If r + Lambda > 0.0# Then
                                    Dim cu As Double = r / (r + Lambda)
                                    Dim p1 As Double = Lambda / (r + Lambda)

                                    If cu > 0.0# And p1 > 0.0# Then
                                        ' Log of the nonzero-count probability, r ln(r/(r+λ)) + c
                                        ' ln(λ/(r+λ)), plus the precomputed coefficient; r 2, λ 2
                                        ' and c 1 give 3 ln 0.5 + ln 2 = ln 0.25.
                                        Dim by_u As Double = r * Log(cu) + cj * Log(p1)
                                        by_u += LnGammaCnt(j)

                                        ' Cells whose log value exceeds Alpha are left blank;
                                        ' otherwise the probability is scaled by 1 − Eta, e.g.
                                        ' 0.25 × 0.9 = 0.225 with Eta 0.1.
                                        If by_u <= Alpha Then
                                            Dim Prob As Double = Exp(by_u) * (1.0# - .Eta)
                                            RowBuffer(j + 2) = ListSamples.FormatNumberValue(Prob, FormatStrings(5))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next j
                End If
            End With
            ' Seven columns: level, scaled rate, then up to five count probabilities in
            ' RowBuffer(3) to RowBuffer(7), with unused ones empty.
            AutoReportModule.AppendValues(RowBuffer(1), TableFlags, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, RowBuffer(6), TableFlags, RowBuffer(7), TableFlags, ReportBuffer, "", 0)
        Next i

        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
