' Builds three report blocks from the fit results in Fit.FPT and shared class fields: a
' per-observation table, a short table of parameter labels, and a main report with estimates,
' confidence bounds, summary lines and a sums-of-squares table. Rows go out through
' AutoReportModule calls, most of which also take HeStatus. WriteObservationReport and WriteReport
' each close a block with ApplyKeepTogetherLayout. WriteObservationReport needs ComputeObservation
' to fill the per-row fields before each row is appended. WriteReport reads ParamSteps, TotalSS,
' IterationNumber and ReportLine, so these must already be set when it runs.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

#Region "FPT-Specific Subroutines And Functions"
    '+  Subroutine: WriteObservationReport
    '   - This subroutine creates and formats the observation report
    '-
    Private Sub WriteObservationReport()
        ' Returns without writing anything only when FlagC is zero; any other value, negative
        ' included, goes on to write the report.
        If FlagC = 0 Then Exit Sub

        '+ Define Format Information
        '-
        AutoReportModule.WriteSectionList((144), (15), SectionCount, Sections)

        '+ Begin Main Output Creation
        '-
        '+ Data Definition Window Text
        '-

        ActiveCount = 0
        ' Runs once per observation, 1 through Fit.FPT.NumObs; with zero observations no rows are
        ' appended, but the keep-together layout after the loop is still applied.
        For SpareIndex = 1 To (Fit.FPT.NumObs)
            ' HeadersWritten is a once-only flag, so the title and headers are written
            ' only on the first pass. If it is already nonzero on entry, no headers are written at
            ' all, and nothing here resets it.
            If HeadersWritten = 0 Then
                HeadersWritten = 1
                Call AutoReportModule.SetReportTitleOnly((CObj((Captions(15)))), (0), HeStatus)

                ' Turns the significance level into a confidence percentage: with Alpha = 0.05,
                ' 100 * (1 - 0.05) = 95, formatted with one table string and followed by another.
                LabelText = Format$(100 * (1 - Fit.FPT.Alpha), (StringTable.ReadString(921559))) & (StringTable.ReadString(29421))
                ' The last two columns of this header row join a caption, a separator string and
                ' LabelText, so both show the confidence percentage; the next row uses LabX and
                ' LabY as column titles.
                Call AutoReportModule.Invoke((CObj((Captions(27)))), (0), (CObj((""))), (0), (CObj((""))), (0), (CObj((Captions(26)))), (0), (CObj((Captions(29)) & (StringTable.ReadString(50523)) & LabelText)), (0), (CObj((Captions(35)) & (StringTable.ReadString(50523)) & LabelText)), (0), HeStatus)
                Call AutoReportModule.Invoke((CObj((Captions(28)))), (0), (Fit.FPT.LabX), (0), (Fit.FPT.LabY), (0), (CObj((Captions(34)))), (0), (CObj((Captions(34)))), (0), (CObj((Captions(34)))), (0), (CObj((Captions(33)))), (0), HeStatus)
            End If

            ' Must run before the append, because the row reads StdErrors and ResultBuffer at
            ' SpareIndex plus the scalar fields ConfidenceLevel, MinLambda, SSScale and PrevSSE.
            Call ComputeObservation()

            Call AutoReportModule.AppendValues(SpareIndex, (0), StdErrors(SpareIndex), (OutputMode), ResultBuffer(SpareIndex), (OutputMode), ConfidenceLevel, (OutputMode), MinLambda, (OutputMode), SSScale, (OutputMode), PrevSSE, (OutputMode), HeStatus, "", (0))

        Next


        Call AutoReportModule.ApplyKeepTogetherLayout(HeStatus, MatrixPrintHelpers.Defaults.Left, (False), "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

    '- End of Subroutine WriteObservationReport

    '+  Subroutine: WriteParameterTable
    '   This subroutine creates and formats the output report
    '-
    Private Sub WriteParameterTable()
        ' The parameter table is written only when VerboseLevel is exactly 1.
        If VerboseLevel <> 1 Then Exit Sub


        ChartHelpers.PollForCancel()

        '+ Title window
        '-
        Call AutoReportModule.SetReportTitleOnly((CObj((Captions(13)))), (0), HeStatus)

        '+ Define Format Information
        '-
        Dim prm(4) As String ' Local array of parameter labels.
        ' Fills at most four labels from slot 1 onward; slots past NumParms stay Nothing, so a
        ' two-parameter model sends two labels and two empty entries, and any parameter past the
        ' fourth is not shown.
        For TermIndex = 1 To 4
            If TermIndex <= Fit.FPT.NumParms Then
                prm(TermIndex) = Labels(TermIndex)
            End If
        Next

        '+ Begin Main Output Creation
        '-
        '+ Model window text
        '-
        Call AutoReportModule.Invoke((CObj((StringTable.ReadString(834550)))), (0), (CObj((Captions(30)))), (0), (CObj((""))), (0), HeStatus)

        Call AutoReportModule.Invoke((CObj((StringTable.ReadString(132686)))), (0), (CObj((Captions(32)))), (0), (CObj((Captions(32)))), (0), (CObj((prm(1)))), (0), (CObj((prm(2)))), (0), (CObj((prm(3)))), (0), (CObj((prm(4)))), (0), HeStatus)
    End Sub

    '- End of Subroutine WriteParameterTable


    '+  Subroutine: WriteReport
    '   This subroutine creates and formats the output report
    '-
    Private Sub WriteReport()

        Call AutoReportModule.SetReportTitleOnly((CObj((Captions(4)))), (0), HeStatus)

        '+ Define Format Information
        '-
        Call AutoReportModule.WriteSectionList((144), (4), SectionCount, Sections)

        ' Slot 0 holds the trimmed column name for ReportRow, while the estimate rows below read
        ' Labels(1) onward.
        Labels(0) = GlobalSettings.ColumnNames(ReportRow)
        Labels(0) = Trim$(Labels(0))

        '+ Begin Main Output Creation
        '-
        '+ Model window Text
        '-
        Call AutoReportModule.Invoke((CObj((Captions(8)))), (0), (CObj((Captions(8)))), (0), (CObj((Captions(10)))), (0), (CObj((Captions(29)))), (0), (CObj((Captions(35)))), (0), HeStatus)
        Call AutoReportModule.Invoke((CObj((Captions(12)))), (0), (CObj((Captions(9)))), (0), (CObj((Captions(11)))), (0), (CObj(Format$(100 * (1 - Fit.FPT.Alpha), "") & (StringTable.ReadString(938636)))), (0), (CObj(Format$(100 * (1 - Fit.FPT.Alpha), "") & (StringTable.ReadString(938636)))), (0), HeStatus)

        ' Residual degrees of freedom: 20 observations and 3 parameters give 17.
        ResidualDf = (Fit.FPT.NumNmObs - Fit.FPT.NumParms)
        '+ Find appropriate Student's T
        '-
        If ResidualDf > 0 Then
            ' Abs keeps HalfWidth positive whichever tail the quantile at Alpha/2 falls in; with
            ' no residual degrees of freedom it is 0.
            HalfWidth = Math.Abs(DistributionFunctions.ComputeQuantile(((Fit.FPT.Alpha) / (2)), ResidualDf))
        Else
            HalfWidth = 0
        End If

        For ParamIndex = 1 To (Fit.FPT.NumParms)
            ' A new three-slot row is made on each pass, so bounds from the previous parameter
            ' never carry over; when ResidualDf is not positive, slots 1 and 2 stay Nothing and
            ' the bound columns are empty.
            ResultRow = New Object(2) {}
            If ResidualDf > 0 Then
                ' Bounds are the estimate plus or minus HalfWidth times ParamSteps: with Beta 2.0,
                ' HalfWidth 2.11 and ParamSteps 0.5, the interval is 0.945 to 3.055.
                ResultRow(1) = Fit.FPT.Beta(ParamIndex) - (HalfWidth * ParamSteps(ParamIndex))
                ResultRow(2) = Fit.FPT.Beta(ParamIndex) + (HalfWidth * ParamSteps(ParamIndex))
            End If

            Call AutoReportModule.AppendValues((Labels(ParamIndex)), (0), (Fit.FPT.Beta(ParamIndex)), (OutputMode), (ParamSteps(ParamIndex)), (OutputMode), (ResultRow(1)), (OutputMode), (ResultRow(2)), (OutputMode), HeStatus, "", (0))

        Next


        '+ Other Titles Windows Text
        '-
        AutoReportModule.AppendFormattedNumber((StringTable.ReadString(838095)), (0), (Fit.FPT.LabTranY), (0), HeStatus, (3))

        AutoReportModule.AppendFormattedNumber((StringTable.ReadString(856006)), (0), (Fit.FPT.LabTranX), (0), HeStatus, (3))

        AutoReportModule.AppendFormattedNumber((Captions(6)), (0), (Fit.FPT.LabTranY & (StringTable.ReadString(566560)) & Fit.FPT.Model), (0), HeStatus, (3))

        ' With TotalSS 100, CtotalSS 40 and SSError 10, RegSumSquares is 100 - 40 = 60, and
        ' ErrorSS is 100 - 10 - 60 = 30.
        RegSumSquares = TotalSS - Fit.FPT.CtotalSS
        ErrorSS = TotalSS - Fit.FPT.SSError - RegSumSquares

        ' In the example RSquared is 30 / 40 = 0.75; a negative result is raised to 0 before it is
        ' printed.
        RSquared = ErrorSS / Fit.FPT.CtotalSS

        If RSquared < 0 Then
            RSquared = 0
        End If

        Call AutoReportModule.AddBottomInfo1Parts((StringTable.ReadString(955025)), (0), HeStatus, (0))


        ' The same table string is written before and after the R-squared and iteration lines, and
        ' again around ReportLine in the second bottom block.
        Call AutoReportModule.AddBottomInfo1Parts((StringTable.ReadString(295317)), (0), HeStatus, (0))

        Call AutoReportModule.AddBottomInfo1Parts((Captions(37)), (0), (CObj(ListSamples.FormatNumberValue(RSquared, (StringTable.ReadString(917582))))), (OutputMode), HeStatus, (0))

        Call AutoReportModule.AddBottomInfo1Parts((Captions(7)), (0), (CStr(IterationNumber)), (0), HeStatus, (0))


        Call AutoReportModule.AddBottomInfo1Parts((StringTable.ReadString(295317)), (0), HeStatus, (0))


        Call AutoReportModule.AddBottomInfo2Parts((StringTable.ReadString(956354)), (0), HeStatus, (0))


        Call AutoReportModule.AddBottomInfo2Parts((StringTable.ReadString(295317)), (0), HeStatus, (0))
        Call AutoReportModule.AddBottomInfo2Parts((ReportLine), (0), HeStatus, (0))


        Call AutoReportModule.AddBottomInfo2Parts((StringTable.ReadString(295317)), (0), HeStatus, (0))


        ' Closes the estimates block and passes True as the third argument, where the observation
        ' report passes False.
        Call AutoReportModule.ApplyKeepTogetherLayout(HeStatus, MatrixPrintHelpers.Defaults.Left, (True), "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        ' The sums-of-squares table is written only when residual degrees of freedom remain, the
        ' same test as ResidualDf > 0.
        If Fit.FPT.NumNmObs - Fit.FPT.NumParms > 0 Then
            Call AutoReportModule.SetReportTitleOnly((CObj((Captions(36)))), (0), HeStatus)

            Call AutoReportModule.Invoke((CObj((""))), (0), (CObj((""))), (0), (CObj((Captions(38)))), (0), (CObj((Captions(39)))), (0), HeStatus)

            Call AutoReportModule.Invoke((CObj((Captions(41)))), (0), (StringTable.ReadString(818300)), (0), (CObj((Captions(40)))), (0), (CObj((Captions(42)))), (0), HeStatus)

            AutoReportModule.SetBoldAndUnderline(HeStatus, (0), (0))
            ' Gives RegSumSquares 1 degree of freedom, so its mean square equals the sum of
            ' squares.
            AutoReportModule.AppendValues((Captions(39)), (0), (1), (OutputMode), (RegSumSquares), (OutputMode), (RegSumSquares), (OutputMode), HeStatus, "", (0))

            ' Uses NumParms degrees of freedom with TotalSS - SSError; the example values with 3
            ' parameters give 90 and a mean square of 30.
            AutoReportModule.AppendValues((Captions(43)), (0), (Fit.FPT.NumParms), (OutputMode), (TotalSS - Fit.FPT.SSError), (OutputMode), ((TotalSS - Fit.FPT.SSError) / Fit.FPT.NumParms), (OutputMode), HeStatus, "", (0))

            ' Written only when there is more than one parameter, which also keeps the divisor
            ' NumParms - 1 above zero; with 3 parameters it shows 2, 30 and 15.
            If Fit.FPT.NumParms - 1 > 0 Then
                AutoReportModule.AppendValues((Captions(46)), (0), (Fit.FPT.NumParms - 1), (OutputMode), (ErrorSS), (OutputMode), (ErrorSS / (Fit.FPT.NumParms - 1)), (OutputMode), HeStatus, "", (0))

            End If

            ' Always true here because the enclosing block already requires it; the mean square is
            ' SSError over the residual degrees of freedom, 10 / 17 in the example.
            If Fit.FPT.NumNmObs - Fit.FPT.NumParms > 0 Then
                Call AutoReportModule.AppendValues((Captions(45)), (0), (Fit.FPT.NumNmObs - Fit.FPT.NumParms), (OutputMode), (Fit.FPT.SSError), (OutputMode), (Fit.FPT.SSError / (Fit.FPT.NumNmObs - Fit.FPT.NumParms)), (OutputMode), HeStatus, "", (0))

            End If


            ' The last two rows give only degrees of freedom and a sum of squares, NumNmObs - 1
            ' with CtotalSS and then NumNmObs with TotalSS, and no mean square.
            Call AutoReportModule.AppendValues((Captions(47)), (0), (Fit.FPT.NumNmObs - 1), (OutputMode), (Fit.FPT.CtotalSS), (OutputMode), HeStatus, "", (0))

            Call AutoReportModule.AppendValues((Captions(44)), (0), (Fit.FPT.NumNmObs), (OutputMode), (TotalSS), (OutputMode), HeStatus, "", (0))

            Call AutoReportModule.ApplyKeepTogetherLayout(HeStatus, MatrixPrintHelpers.Defaults.Left, (True), "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End If


    End Sub

    '- End of Subroutine WriteReport

#End Region

End Class
End Namespace
