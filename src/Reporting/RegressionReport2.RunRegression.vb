' Builds a two-column regression report in the shared _output, one column from index 0 and one
' from index 1 of each _regression array. RunRegression writes the header, then the estimate,
' confidence-limit, standard-error and test rows, and then optional randomization and power rows.
' It then adds footers, the bottom text with a fitted-equation line, and finally the layout pass.
' The _summary field only holds that equation between its being built and being written, and is
' cleared at the end.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport2

#Region " Regression Specific Declarations "

#End Region

#Region " Reg1 "

        Private Sub RunRegression()
            ' _bootstrapCount is reset and then tested, so the title and two header rows are
            ' written on every call before the counter is incremented.
            _bootstrapCount = 0
            If _bootstrapCount = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(649262), 0, _output)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(341265), 0, StringTable.ReadString(1030345), 0, _output)
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(1161607), 0, StringTable.ReadString(1161616), 0, _output)
            End If
            _bootstrapCount += 1

            ' Each AppendValues call passes a row label and two formatted cells, each followed by
            ' _regression.DoubleFlag. Slopes and limits use FormatSlope, standard errors use
            ' FormatStandardError, t values use FormatTStatistic and probabilities use
            ' FormatProbability.
            AutoReportModule.AppendValues(StringTable.ReadString(609123), 0, ListSamples.FormatNumberValue(_regression.Beta(0), _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Beta(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)

            ' The lower and upper limit labels embed AlphaCLStr between two table strings, so the
            ' confidence level appears in the row text.
            AutoReportModule.AppendValues(StringTable.ReadString(370220) & _regression.AlphaCLStr & StringTable.ReadString(1161625), 0, ListSamples.FormatNumberValue(_regression.BetaLCL(0), _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.BetaLCL(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(370291) & _regression.AlphaCLStr & StringTable.ReadString(1161625), 0, ListSamples.FormatNumberValue(_regression.BetaUCL(0), _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.BetaUCL(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(366056), 0, ListSamples.FormatNumberValue(_regression.SeBeta(0), _regression.FormatStandardError), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.SeBeta(1), _regression.FormatStandardError), _regression.DoubleFlag, _output, "", 0)

            ' Only StdBeta(1) is read here; the first cell is a formatted literal 0.0.
            AutoReportModule.AppendValues(StringTable.ReadString(1161662), 0, ListSamples.FormatNumberValue(0.0, _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.StdBeta(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)

            AutoReportModule.AppendRow(_output)
            AutoReportModule.AppendValues(StringTable.ReadString(924420), 0, ListSamples.FormatNumberValue(_regression.TValue(0), _regression.FormatTStatistic), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.TValue(1), _regression.FormatTStatistic), _regression.DoubleFlag, _output, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1164657), 0, ListSamples.FormatNumberValue(_regression.TProb(0), _regression.FormatProbability), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.TProb(1), _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)

            ' The randomization row appears only when NRandTest is positive, and it fills just the
            ' second column; the first cell is an empty string with flag 0.
            If _regression.NRandTest > 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1164690), 0, "", 0, ListSamples.FormatNumberValue(_regression.ProbRand, _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)
            End If

            ' Decision entries go in as plain text with 0 instead of DoubleFlag, unlike the
            ' numeric rows, and the row label carries Alpha formatted with FmtAlpha.
            AutoReportModule.AppendValues(StringTable.ReadString(1161815) & ListSamples.FormatNumberValue(_regression.Alpha, _regression.FmtAlpha) & StringTable.ReadString(37224), 0, _regression.Decision(0), 0, _regression.Decision(1), 0, _output, "", 0)

            If _regression.ComputePower > 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(921260), 0, ListSamples.FormatNumberValue(_regression.Power(0), _regression.FormatProbability), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Power(1), _regression.FormatProbability), _regression.DoubleFlag, _output, "", 0)
            End If

            AutoReportModule.AppendRow(_output)
            ' Beta is shown a second time here, beside the X-on-Y and Y-on-X slopes, so these
            ' three rows can be compared directly.
            AutoReportModule.AppendValues(StringTable.ReadString(1161885), 0, ListSamples.FormatNumberValue(_regression.Beta(0), _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.Beta(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1161926), 0, ListSamples.FormatNumberValue(_regression.SlopeXOnY(0), _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.SlopeXOnY(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1161987), 0, ListSamples.FormatNumberValue(_regression.SlopeYOnX(0), _regression.FormatSlope), _regression.DoubleFlag, ListSamples.FormatNumberValue(_regression.SlopeYOnX(1), _regression.FormatSlope), _regression.DoubleFlag, _output, "", 0)

            If _regression.NRandTest > 0 Then
                ' This footer uses the same NRandTest condition as the randomization row, so it is
                ' added only when that row is present, and it reports ProbRandN and the seed text
                ' built by TextBuilder.FormatSeed from the seed and its SeedWasGenerated flag.
                AutoReportModule.AddFooterText(StringTable.ReadString(1162052) & _regression.ProbRandN & StringTable.ReadString(193492) & TextBuilder.FormatSeed(_regression.BootstrapType.RandomSeed, _regression.BootstrapType.SeedWasGenerated, StringTable.ReadString(566560)) & StringTable.ReadString(201514), 0, _output, 0)
            End If

            If _regression.ComputePower > 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1164749) & ListSamples.FormatNumberValue(_regression.Alpha, _regression.FmtAlpha) & StringTable.ReadString(201514), 0, _output, 0)
            End If

            If _regression.Notes = 1 Then
                ' The blank footer separates the notes only when a footer above was written,
                ' meaning NRandTest or ComputePower is positive.
                If _regression.ComputePower > 0 Or _regression.NRandTest > 0 Then
                    AutoReportModule.AddFooterText("", 0, _output, 0)
                End If

                RegressionReport3.ShowErrorDetails(19, _output)
            End If

            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(956354), 0, _output, 0)

            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _output, 0)

            ' Collab indexed by YPartition supplies the label of the Y variable, and XPartition is
            ' used the same way in the equation below.
            AutoReportModule.AddBottomInfo1Parts(_regression.Collab(_regression.YPartition) & StringTable.ReadString(481406), 0, _output, 0)

            ' The coefficients are joined with VB's default Double-to-String conversion, not
            ' FormatSlope, so Beta(0) = 2.0 and Beta(1) = 0.5 appear as "2" and "0.5". When
            ' NoIntercept is nonzero, only the slope and the X label are used.
            If _regression.NoIntercept = 0 Then
                _summary = StringTable.ReadString(37525) & _regression.Beta(0) & StringTable.ReadString(1162121) & _regression.Beta(1) & StringTable.ReadString(1162132) & _regression.Collab(_regression.XPartition) & StringTable.ReadString(37224)
            Else
                _summary = _regression.Beta(1) & StringTable.ReadString(195739) & _regression.Collab(_regression.XPartition)
            End If

            AutoReportModule.AddBottomInfo1Parts(_summary, 0, _output, 0)

            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _output, 0)

            ' This runs after every block has been appended, so the layout call receives the
            ' complete _output.
            AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ' The field is cleared so that no equation from this run is left in _summary after the
            ' call.
            _summary = ""
        End Sub

#End Region
    End Class
End Namespace
