' Three report writers for a fitted curve: an observed-data table, a table for a list of X values,
' and a summary block, all appended to the shared ReportSession. Both tables follow the same
' pattern: title and headings before the first row, one row per loop pass, then a layout call once
' the loop ends. Each row's figures come from the class-level Estimate, LowerLimit, UpperLimit and
' Residual fields. That is why ComputeObservation or ComputeFromXValue must run before the row is
' formatted.
Namespace Reporting

    Partial Friend NotInheritable Class NonlinearFitter2

        Private Sub WriteObservedTable()

            SpareInt13 = 0
            HeadersWritten = 0
            ' When NumObs is below 1 the body never runs, so no title or headings are written, but
            ' the layout call after the loop still runs.
            For RowNo = 1 To Fit.FPT.NumObs

                ' HeadersWritten acts as a first-row flag, so the title and column headings appear
                ' once above the rows.
                If HeadersWritten = 0 Then

                    HeadersWritten = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(838018), 0, ReportSession)
                    ' The confidence percentage is 100*(1-Alpha), so Alpha = 0.05 gives 95,
                    ' formatted with AlphaFormat and followed by the suffix string.
                    ConfidenceLabel = ListSamples.FormatNumberValue(100 * (1 - Fit.FPT.Alpha), AlphaFormat) & StringTable.ReadString(29421)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, "", 0, "", 0, StringTable.ReadString(567592), 0, StringTable.ReadString(370220) & _
                        ConfidenceLabel, 0, StringTable.ReadString(370291) & _
                        ConfidenceLabel, 0, ReportSession)

                    ' The seven entries in this heading row match the seven values appended per
                    ' row, with LabX and LabY heading the raw X and Y columns.
                    AutoReportModule.Invoke(StringTable.ReadString(834490), 0, Fit.FPT.LabX, 0, Fit.FPT.LabY, 0, StringTable.ReadString(294819), 0, StringTable.ReadString(931420), 0, StringTable.ReadString(931420), 0, StringTable.ReadString(58383), 0, ReportSession)

                End If

                ' This call fills Estimate, LowerLimit, UpperLimit and Residual for the current
                ' row, so it must come before they are read.
                ComputeObservation()

                ' Only slots 1 through 7 are filled; the row number, X, Y, estimate, two limits
                ' and residual each take one slot.
                Dim vntList(10) As Object
                vntList(1) = RowNo.ToString
                vntList(2) = ListSamples.FormatNumberValue(RawX(RowNo), XFormat)
                vntList(3) = ListSamples.FormatNumberValue(RawY(RowNo), YFormat)
                vntList(4) = ListSamples.FormatNumberValue(Estimate, YFormat)
                vntList(5) = ListSamples.FormatNumberValue(LowerLimit, YFormat)
                vntList(6) = ListSamples.FormatNumberValue(UpperLimit, YFormat)
                vntList(7) = ListSamples.FormatNumberValue(Residual, YFormat)

                ' The row-number text passes 0 as its mode, while every numeric column passes
                ' OutputMode.
                AutoReportModule.AppendValues(vntList(1), 0, vntList(2), OutputMode, vntList(3), OutputMode, vntList(4), OutputMode, vntList(5), OutputMode, vntList(6), OutputMode, vntList(7), OutputMode, ReportSession, "", 0)

            Next RowNo

            ' This runs once after all rows have been appended, so it acts on the whole table
            ' rather than a single row.
            AutoReportModule.ApplyKeepTogetherLayout(ReportSession, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub WriteXValuesTable()

            SpareInt13 = 0
            HeadersWritten = 0
            For RowNo = 1 To Fit.NXVals

                If HeadersWritten = 0 Then

                    HeadersWritten = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1139997), 0, ReportSession)
                    ConfidenceLabel = ListSamples.FormatNumberValue(100 * (1 - Fit.FPT.Alpha), AlphaFormat) & StringTable.ReadString(29421)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(940091), 0, StringTable.ReadString(567592), 0, StringTable.ReadString(370220) & _
                        ConfidenceLabel, 0, StringTable.ReadString(370291) & _
                        ConfidenceLabel, 0, ReportSession)
                    ' These five headings match the five values appended per row below.
                    AutoReportModule.Invoke(StringTable.ReadString(834490), 0, Fit.FPT.LabX, 0, StringTable.ReadString(1140076), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, ReportSession)

                End If

                ' ComputeFromXValue sets Estimate and the two limits, which are read just below;
                ' no residual is shown because these X values have no observed Y.
                ComputeFromXValue()

                Dim vntList(10) As Object
                vntList(1) = RowNo.ToString
                vntList(2) = ListSamples.FormatNumberValue(Fit.XVals(RowNo), XFormat)
                vntList(3) = ListSamples.FormatNumberValue(Estimate, YFormat)
                vntList(4) = ListSamples.FormatNumberValue(LowerLimit, YFormat)
                vntList(5) = ListSamples.FormatNumberValue(UpperLimit, YFormat)

                AutoReportModule.AppendValues(vntList(1), 0, vntList(2), OutputMode, vntList(3), OutputMode, vntList(4), OutputMode, vntList(5), OutputMode, ReportSession, "", 0)

            Next RowNo

            AutoReportModule.ApplyKeepTogetherLayout(ReportSession, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub WriteSummary()

            Dim q As Double

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(881943), 0, ReportSession)
            YLabels(0) = Fit.FPT.LabY
            YLabels(0) = Trim(YLabels(0))
            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, ReportSession)
            AutoReportModule.AppendValues(StringTable.ReadString(583102), 0, Fit.FPT.LabTranY, 0, StringTable.ReadString(1140095), 0, Fit.FPT.NumObs, 0, ReportSession, "", 0)
            ' The second count is NumObs minus NumNmObs.
            AutoReportModule.AppendValues(StringTable.ReadString(626053), 0, Fit.FPT.LabTranX, 0, StringTable.ReadString(1030356), 0, Fit.FPT.NumObs - Fit.FPT.NumNmObs, 0, ReportSession, "", 0)
            DegreesOfFreedom = Fit.FPT.NumNmObs - Fit.FPT.NumParms
            ReportValue = BaseSumSquares - Fit.FPT.CtotalSS
            ' This reduces to CtotalSS - SSError, because ReportValue already subtracted CtotalSS
            ' from BaseSumSquares.
            ModelSumSquares = BaseSumSquares - Fit.FPT.SSError - ReportValue
            ' q works out to 1 - SSError/CtotalSS; for example, CtotalSS = 200 and SSError = 50
            ' give 0.75.
            q = ModelSumSquares / Fit.FPT.CtotalSS
            ' A fit whose SSError exceeds CtotalSS would give a negative q, so it is reported as 0
            ' instead.
            If q < 0.0# Then
                q = 0
            End If

            AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(q, SpareText3), OutputMode, StringTable.ReadString(892934), 0, Fit.FPT.NumNmObs, 0, ReportSession, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1140116), 0, MaxIterations, 0, ReportSession, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(979162), 0, IterationCount.ToString, 0, ReportSession, "", 0)
            AutoReportModule.ScaleColumnSpacing(2, 3, ReportSession)

            ' Four footer lines are added, with ResultText placed between two copies of the same
            ' string.
            AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(956354), 0, ReportSession, 0)
            AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, ReportSession, 0)
            AutoReportModule.AddBottomInfo2Parts(ResultText, 0, ReportSession, 0)
            AutoReportModule.AddBottomInfo2Parts(StringTable.ReadString(295317), 0, ReportSession, 0)

            ' Unlike the two tables, the summary uses Left alignment and True as the third
            ' argument.
            AutoReportModule.ApplyKeepTogetherLayout(ReportSession, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
