' Builds a 2x2 table from two group counts and their remainders, optionally corrects the cells by
' U, checks the counts, alpha and odds inputs, and decides which of the Score, CI, Hyp and Exact
' methods may run. RefreshResults then computes the table statistics and runs each method left
' active. Both routines share their state through _choiceFlags. Errors are reported through
' _crossTab, and the confidence level is passed on to _bootSettings.
Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

#Region " Private Procedures ApplyInference"
    Private Sub ApplyInference()
        With _choiceFlags
            .X11 = .Inputs.Group1Count
            .X12 = .Inputs.Group2Count
            .X21 = .Inputs.Group1Rest
            .X22 = .Inputs.Group2Rest
            ' TotN picks the correction. A value of 1 replaces only zero cells with U, 2 adds U to
            ' every cell, and any other value leaves the counts raw. For example, TotN=2 and U=0.5
            ' turn 3,0,7,10 into 3.5,0.5,7.5,10.5.
            Select Case .TotN
                Case 1
                    If .X11 = 0 Then .X11 = .U
                    If .X21 = 0 Then .X21 = .U
                    If .X12 = 0 Then .X12 = .U
                    If .X22 = 0 Then .X22 = .U
                Case 2
                    .X11 = .X11 + .U
                    .X21 = .X21 + .U
                    .X12 = .X12 + .U
                    .X22 = .X22 + .U

            End Select

                .test.Cell11 = .X11
                .test.Cell21 = .X21
                .test.Cell12 = .X12
                .test.Cell22 = .X22


            .Score.T = .Inputs
            .CI.T = .Inputs
            .Hyp.T = .Inputs


            ' Checks run on the corrected counts. Each failure sets the message and flag, then
            ' leaves before alpha and the method flags are updated.
            If .X11 < 0 Or .X12 < 0 Or .X21 < 0 Or .X22 < 0 Then
                _crossTab.FormError = Reporting.StringTable.ReadString(869924)   ' negative counts
                _crossTab.ErrorFlag = 1
                Exit Sub
            End If
            ' Each group's column total must reach 1. Group 2 with 0 and 0 fails even if group 1
            ' has data.
            If .X11 + .X21 < 1 Or .X12 + .X22 < 1 Then
                _crossTab.FormError = Reporting.StringTable.ReadString(1294503) ' each sample size must be 1
                _crossTab.ErrorFlag = 1
                Exit Sub
            End If
            ' The panel value is a confidence percent. For example, 95 gives alpha 0.05, and the
            ' bootstrap settings receive 0.95.
            .test.Alpha = 1 - (Reporting.SpecialFunctions.ToDouble2(_panelObjects(5).V(0)) / 100)

            _bootSettings.Alpha(1) = 1 - .test.Alpha
            .Hyp.Alpha = .test.Alpha
            .CI.Alpha = .test.Alpha
            .Score.Alpha = .test.Alpha
            ' Exact is overwritten from Hyp with seven steps. Its own Active is saved first and
            ' restored, so the copy does not change whether Exact runs.
            Dim temp As Double = .Exact.Active
            .Exact = .Hyp
            .Exact.NumSteps = 7
            .Exact.Active = temp

            .ODDS = Reporting.SpecialFunctions.ToDouble2(_panelObjects(6).V(0)) ' Read  input cell value for ODDS ratio

            ' Both alpha and the odds value must lie strictly between 0 and 1, so exactly 0 or 1
            ' is rejected.
            If .test.Alpha <= 0 Or .test.Alpha >= 1 Or .ODDS <= 0 Or .ODDS >= 1 Then
                _crossTab.FormError = Reporting.StringTable.ReadString(1036579)   ' bad alpha or Odds ratio value.
                _crossTab.ErrorFlag = 1
                Exit Sub
            End If
                ' VS shows the odds value as a percent; for example, 0.9 gives "90" followed by a
                ' suffix string.
                .VS = Format(100 * .ODDS) & Reporting.StringTable.ReadString(29421)
            .OddsText = Reporting.ListSamples.FormatNumberValue(.ODDS, Reporting.StringTable.ReadString(181898))

            ' inv14 gates Score and Exact, and p_cv gates CI and Hyp. RefreshResults tests the
            ' same flags again.
            If .inv14 = 0 Then
                .Score.Active = 0
                .Exact.Active = 0
            End If
            If .p_cv = 0 Then
                .CI.Active = 0
                .Hyp.Active = 0
            End If

            ' When the total count exceeds a method's MaxN, that method is switched off and every
            ' result field is set to -1.7E+308, so no earlier value remains.
            If .X11 + .X21 + .X12 + .X22 > .CI.MaxN Then
                .CI.Active = 0
                .CI.CI.Lower = -1.7E+308
                .CI.CI.Upper = -1.7E+308
                .CI.CI.SE = -1.7E+308
                .CI.CI.Value = -1.7E+308
            End If
            If .X11 + .X21 + .X12 + .X22 > .Hyp.MaxN Then
                .Hyp.Active = 0
                .Hyp.CI.Lower = -1.7E+308
                .Hyp.CI.Upper = -1.7E+308
                .Hyp.CI.SE = -1.7E+308
                .Hyp.CI.Value = -1.7E+308
            End If
            If .X11 + .X21 + .X12 + .X22 > .Score.MaxN Then
                .Score.Active = 0
                .Score.CI.Lower = -1.7E+308
                .Score.CI.Upper = -1.7E+308
                .Score.CI.SE = -1.7E+308
                .Score.CI.Value = -1.7E+308
            End If
            If .X11 + .X21 + .X12 + .X22 > .Exact.MaxN Then
                .Exact.Active = 0
                .Exact.CI.Lower = -1.7E+308
                .Exact.CI.Upper = -1.7E+308
                .Exact.CI.SE = -1.7E+308
                .Exact.CI.Value = -1.7E+308
            End If
        End With


    End Sub
#End Region
    ''' <summary>
    ''' Relies on the counts, alpha and active flags left by ApplyInference. Table statistics and
    ''' the hypothesis table come first, then optional kappa and measures, then each active interval
    ''' method.
    ''' </summary>
    Private Sub RefreshResults()
        With _choiceFlags
            .Shape = 1
            Reporting.HypothesisReport.ComputeTableStatistics(_choiceFlags)
            Reporting.IntervalCalculator.FillHypothesisTable(_choiceFlags, _panelForm)
            .test.Shape = 1

            If .dd Or .pdc Or .mee Then Reporting.AgreementStatistics.TwoByTwoKappa(.test)
            If .fd Or .inv14 Then Reporting.HypothesisReport.ComputeMeasures(.test)

            ' Score also needs inv14, and it is skipped when the total exceeds ScanLimit even if
            ' the total is within MaxN.
            If .Score.Active <> 0 AndAlso .inv14 <> 0 AndAlso .Inputs.TotalCount <= .Inputs.ScanLimit Then
                Reporting.HypothesisReport.ScanIntervalEstimate(.Score, _panelForm)
            End If
            If .CI.Active <> 0 AndAlso .p_cv <> 0 Then
                Reporting.HypothesisReport.ScanIntervalLimits(.CI, _panelForm)
            End If
            If .Hyp.Active <> 0 AndAlso .p_cv <> 0 Then
                ' Hyp starts from the difference estimate in DiffCI, which is read after the table
                ' statistics step.
                .Hyp.CI.Value = .DiffCI.Value
                Reporting.ProbabilityBounds.ComputeConfidenceLimits(0, .Hyp)
            End If
            If .Exact.Active <> 0 AndAlso .inv14 <> 0 Then
                ' Exact starts from OddsCI widened, with the lower bound halved and the upper
                ' doubled; for example, (0.5, 3) becomes (0.25, 6). An upper bound at or below -2
                ' becomes -1.7E+308 instead of being doubled.
                .Exact.CI = .OddsCI
                .Exact.CI.Lower = .Exact.CI.Lower / 2
                If .Exact.CI.Upper > -2 Then
                    .Exact.CI.Upper = .Exact.CI.Upper * 2
                Else
                    .Exact.CI.Upper = -1.7E+308
                End If
                Reporting.ProbabilityBounds.ComputeConfidenceLimits(1, .Exact)
            End If
            If _bootSettings.Active <> 0 Then
                Reporting.HypothesisReport.PrepareLogOddsData(_choiceFlags, _bootSettings, _panelForm)
            End If
        End With
        ' The note is appended on every refresh, whichever methods ran.
        Reporting.StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Reporting.StringTable.ReadString(1294616))
    End Sub

End Class
End Namespace
