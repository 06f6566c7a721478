' Writes two report blocks that compare two regression fits, A and B. WriteFitComparison first
' fills MeanSS and ModelSS on both fits, which are passed ByRef, so the caller keeps these values.
' It then writes a side-by-side summary for A and B: labels, counts, equations, iterations, R² and
' root MSE. WriteParameterTable writes a table of A's coefficients with confidence limits, t
' statistics and p-values, followed by footnotes. Both methods write every row under the shared
' _hypothesisType and end their block with the same ApplyKeepTogetherLayout call. A.BetaName(0) is
' set from the response label in both methods, so neither depends on the other having run.
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

    Private Sub WriteFitComparison(ByVal ib As Integer,
                   ByRef A As RegressionModule.CFitType,
                   ByRef B As RegressionModule.CFitType)

        ' When ShowSearch is 0, nothing is computed or written, so MeanSS and ModelSS keep
        ' whatever values they held before.
        If A.ShowSearch = 0 Then Return

        ' Splits the sums of squares: MeanSS is the uncorrected total minus the corrected total,
        ' and ModelSS is what remains after removing error and mean. For example, TotalSS 500,
        ' CtotalSS 120 and SSError 30 give MeanSS 380 and ModelSS 90.
        A.MeanSS = A.TotalSS - A.FPT.CtotalSS
        A.ModelSS = A.TotalSS - A.FPT.SSError - A.MeanSS

        B.MeanSS = B.TotalSS - B.FPT.CtotalSS
        B.ModelSS = B.TotalSS - B.FPT.SSError - B.MeanSS

        ' ShowRS only controls the written section; the sums above are already stored on both
        ' fits.
        If A.ShowRS = 0 Then Return

        '1. Fit Equation

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1107452), 0, _hypothesisType)

        A.BetaName(0) = A.FPT.LabY
        A.BetaName(0) = Trim(A.BetaName(0))
        Dim M As String
        ' _equationText is a class field that holds A's transformed response symbol, picked by
        ' YTransNo, followed by A's model text; B's model text goes into the local M instead.
        _equationText = ListSamples.ReplaceWithMode(0, A.FuncSym0(A.FPT.YTransNo), StringTable.ReadString(295249), StringTable.ReadString(955617))
        _equationText = _equationText + StringTable.ReadString(241810) + A.FPT.Mdl0

        M = StringTable.ReadString(1107318) + B.FPT.Mdl0

        Dim XX As Double
        XX = 1.5
        If _equationText.LongCount > 12 Then XX = 1.7
        If _equationText.LongCount > 17 Then XX = 2
        If _equationText.LongCount > 22 Then XX = 2.5
        If _equationText.LongCount > 27 Then XX = 2.9
        If _equationText.LongCount > 32 Then XX = 3.2
        If _equationText.LongCount > 38 Then XX = 3.5
        ' Two heading rows come first, then each AppendValues row carries a label, A's value and
        ' B's value as separate columns.
        AutoReportModule.Invoke(StringTable.ReadString(934605),
              0, StringTable.ReadString(207229), 0, StringTable.ReadString(864055), 0, _hypothesisType)

        AutoReportModule.Invoke(StringTable.ReadString(449243),
              0, StringTable.ReadString(583595), 0, StringTable.ReadString(583595), 0, _hypothesisType)

        AutoReportModule.AppendValues(StringTable.ReadString(715894),
              0, A.FPT.LabTranY, 0, StringTable.ReadString(1107335), 0, _hypothesisType, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(716074),
              0, A.FPT.LabTranX, 0, B.FPT.LabTranX, 0, _hypothesisType, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(953013),
              0, A.FPT.NumObs, 0, B.FPT.NumObs, 0, _hypothesisType, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(892934),
              0, A.FPT.NumNmObs, 0, B.FPT.NumNmObs, 0, _hypothesisType, "", 0)

        ' This row has a single value column, taken from _panelObjects(71) rather than from either
        ' fit.
        AutoReportModule.AppendValues(StringTable.ReadString(1107386),
              0, _panelObjects(71).V(0), 0, _hypothesisType, "", 0)

        ' The ib argument appears here only, as text in A's column.
        AutoReportModule.AppendValues(StringTable.ReadString(1107507),
              0, ib.ToString, 0, StringTable.ReadString(28406), 0, _hypothesisType, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(849927),
              0, _equationText, 0, M, 0, _hypothesisType, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(835720),
              0, A.Iteration.ToString, 0, B.Iteration.ToString, 0, _hypothesisType, "", 0)

        '6. Model R2

        Dim AR2, BR2 As Double
        ' R² is ModelSS over the corrected total, clamped at 0; 90 / 120 gives 0.75. Double
        ' division by a zero CtotalSS yields Infinity or NaN, and NaN passes the clamp unchanged.
        AR2 = A.ModelSS / A.FPT.CtotalSS
        If AR2 < 0 Then AR2 = 0
        BR2 = B.ModelSS / B.FPT.CtotalSS
        If BR2 < 0 Then BR2 = 0

        Dim L1, M1 As String
        L1 = ListSamples.FormatNumberValue(AR2, A.FmtR2)
        M1 = ListSamples.FormatNumberValue(BR2, B.FmtR2)
        AutoReportModule.AppendValues(StringTable.ReadString(1107532),
              0, L1, 0, M1, 0, _hypothesisType, "", 0)

        '7. Root MSE

        Dim L2, M2 As String
        ' Root MSE stays blank unless residual degrees of freedom are positive; SSError 30 with 20
        ' observations and 5 parameters gives √(30/15) ≈ 1.414.
        L2 = ""
        If A.FPT.NumNmObs - A.FPT.NumParms > 0 Then
            Dim AA As Double
            AA = A.FPT.SSError / (A.FPT.NumNmObs - A.FPT.NumParms)
            If AA >= 0 Then L2 = ListSamples.FormatNumberValue(Math.Sqrt(AA), A.FmtSS)
        End If
        M2 = ""
        If B.FPT.NumNmObs - B.FPT.NumParms > 0 Then
            Dim BB As Double
            BB = B.FPT.SSError / (B.FPT.NumNmObs - B.FPT.NumParms)
            If BB >= 0 Then M2 = ListSamples.FormatNumberValue(Math.Sqrt(BB), B.FmtSS)
        End If

        AutoReportModule.AppendValues(StringTable.ReadString(1107429),
              0, L2, 0, M2, 0, _hypothesisType, "", 0)

        ' Closes the comparison block; WriteParameterTable ends each of its footnote cases with
        ' the same argument list.
        AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Writes one row per parameter of fit A; B is read only for the Id 1 footnote.
    ''' </summary>
    Private Sub WriteParameterTable(ByRef A As RegressionModule.CFitType,
                               ByRef B As RegressionModule.CFitType)

        ' display regression estimation

        If A.ShowEstimation = 0 Then Return

        Dim LitTitle As String = ""
        Dim df As Double
        ' Residual df drives both the interval width and the p-value; the quantile is taken at
        ' Alpha/2 for a two-sided interval, and when df is 0 or less t is set to 0.
        df = A.FPT.NumNmObs - A.FPT.NumParms
        Dim t As Double
        If df > 0 Then t = Math.Abs(DistributionFunctions.ComputeQuantile(A.FPT.Alpha / 2, df)) Else t = 0

        Dim k As Integer
        ' Resetting _headerWritten makes the title and headings print once, on the first row. When
        ' NumParms is below 1 the loop never runs, yet the footnotes are still appended.
        _headerWritten = 0

        For k = 1 To A.FPT.NumParms

            If _headerWritten = 0 Then

                _headerWritten = 1

                ' Id picks the title and the equation line, and only Id 0 prefixes _errorText. Any
                ' Id other than 0 or 1 leaves LitTitle empty and adds no footnotes.
                Select Case A.Id
                    Case 0 : LitTitle = StringTable.ReadString(1107573)
                    Case 1 : LitTitle = StringTable.ReadString(1107664)
                End Select
                AutoReportModule.SetReportTitleOnly(LitTitle, 0, _hypothesisType)

                Select Case A.Id
                    Case 0 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, _errorText + StringTable.ReadString(566560) + A.FPT.Mdl0, 0, _hypothesisType, 3)
                    Case 1 : AutoReportModule.AppendFormattedNumber(StringTable.ReadString(578386), 0, StringTable.ReadString(1107783) + A.FPT.Mdl0, 0, _hypothesisType, 3)
                End Select

                Dim WWW As Integer
                Dim XXX As Integer

                WWW = 144

                XXX = 4

                AutoReportModule.WriteSectionList(WWW, XXX, A.SectionCount, A.SectionList)

                A.BetaName(0) = A.FPT.LabY
                A.BetaName(0) = Trim(A.BetaName(0))

                Dim CIstring As String
                ' Converts Alpha into a percentage for the interval headings; Alpha 0.05 gives 100
                ' × 0.95 = 95.
                CIstring = ListSamples.FormatNumberValue(100 * (1 - A.FPT.Alpha), A.FmtCI)

                ' The three heading rows each supply seven columns to match the seven row cells
                ' written below.
                AutoReportModule.Invoke(StringTable.ReadString(294841),
                      0, StringTable.ReadString(294841), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(370220) + CIstring + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + CIstring + StringTable.ReadString(29421), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(525666), 0, _hypothesisType)

                AutoReportModule.Invoke(StringTable.ReadString(847827),
                      0, StringTable.ReadString(847827), 0, StringTable.ReadString(931403), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(865795), 0, StringTable.ReadString(940043), 0, StringTable.ReadString(976452), 0, _hypothesisType)

                AutoReportModule.Invoke(StringTable.ReadString(1107794),
                      0, StringTable.ReadString(1107817), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(1107840), 0, StringTable.ReadString(825938), 0, _hypothesisType)

            End If

            ' C is untyped, and its two limits stay unset when df is 0 or less. The -1.7e308
            ' values mark t and p as not computed, and they are kept when df or StdErr is not
            ' positive.
            Dim C(2)
            Dim ts As Double = -1.7 * 10 ^ 308
            Dim pv As Double = -1.7 * 10 ^ 308

            If df > 0 Then

                'C 2 CI for beta i

                C(1) = A.FPT.Beta(k) - t * A.StdErr(k)
                ' The interval is Beta ± t·StdErr; Beta 2, StdErr 0.5 and t 2.13 give 0.935 to
                ' 3.065.
                C(2) = A.FPT.Beta(k) + t * A.StdErr(k)

                ' A positive standard error is required before dividing, so a zero StdErr leaves
                ' the sentinel t and p in place.
                If A.StdErr(k) > 0 Then

                    'T Stat for beta i

                    ts = A.FPT.Beta(k) / A.StdErr(k)

                    'P Value for beta i

                    pv = 2 * (1 - DistributionFunctions.StudentTCdf(Math.Abs(ts), df))
                    ' The two-sided p-value is 2(1 − CDF(|t|)), clamped at 0 in case rounding
                    ' pushes it just below zero.
                    If pv < 0 Then pv = 0

                End If

            End If

            ' ReDim clears the previous row; index 0 is unused, and cells 1 to 7 line up with the
            ' heading columns.
            ReDim _rowCells(7)

            ' The first parameter shows its name alone, while later ones append a separator and
            ' the term name.
            If k = 1 Then
                _rowCells(1) = A.BetaName(k)
            Else
                _rowCells(1) = A.BetaName(k) + StringTable.ReadString(195739) + A.TermName(k)
            End If
            _rowCells(2) = ListSamples.FormatNumberValue(A.FPT.Beta(k), A.FmtB)
            _rowCells(3) = ListSamples.FormatNumberValue(A.StdErr(k), A.FmtSb)

            ' The cells are filled out of order, but AppendValues reads them by index, so the
            ' column order is 1 through 7.
            _rowCells(6) = ListSamples.FormatNumberValue(ts, A.FmtTS)
            _rowCells(7) = ListSamples.FormatNumberValue(pv, A.FmtPr)

            _rowCells(4) = ListSamples.FormatNumberValue(C(1), A.FmtB)
            _rowCells(5) = ListSamples.FormatNumberValue(C(2), A.FmtB)

            AutoReportModule.AppendValues(_rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, _rowCells(7), 0, _hypothesisType, "", 0)

        Next

        ' Centers columns 6 and 7, which hold the t statistic and the p-value.
        Dim Fmts() As Integer
        ReDim Fmts(1)
        Fmts(0) = 6
        Fmts(1) = 7
        AutoReportModule.SetColumnJustifications(Fmts, MatrixPrintHelpers.Defaults.Center, _hypothesisType)

        ' Id 0 adds one footnote block; Id 1 adds a second block that places B's transformed
        ' response and model text before A's model.
        Select Case A.Id
            Case 0

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107855) + A.FPT.LabTranY, 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo1Parts(A.Mdl, 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)

                AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            Case 1

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1107906) + A.FPT.LabTranY, 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo1Parts(A.Mdl, 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)

                AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(1107969), 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)

                Dim v As String
                v = StringTable.ReadString(1108030) + B.FPT.LabTranY + StringTable.ReadString(1753) + B.Mdl + StringTable.ReadString(938325) + A.Mdl
                AutoReportModule.AddBottomInfo2Parts(v, 0, _hypothesisType, 0)
                AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, _hypothesisType, 0)

                AutoReportModule.ApplyKeepTogetherLayout(_hypothesisType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Select

    End Sub

End Class

End Namespace
