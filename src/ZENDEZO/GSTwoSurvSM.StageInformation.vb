' Builds per-stage sample size, information and timing tables for a two-group group-sequential
' design, from event counts and group sizes. Row 0 of _looks holds the design plan. Rows 1 to
' NumStages hold one row per look, and each row has arrays indexed by stage.
' ComputeStageStatistics turns per-stage counts into cumulative ones and fills _meanSpec.
' ComputeStages then reads those cumulative M1.N and M2.N values to fill observed stages and
' project later stages from the design row. SetFinalStageCounts copies _finalRow, which gates
' which look rows ComputeStages fills, into every row.
Imports Reporting
Imports Reporting.GroupSequentialModule

Namespace ZENDEZO

Partial Public NotInheritable Class GSTwoSurvSM
    ''' <summary>
    ''' Makes M1.N, M2.N and Dif.N cumulative per look and fills the _meanSpec percentages and
    ''' information. A positive count already stored on a look is taken as that look's cumulative
    ''' total. Otherwise the stage increment from the design row is added to the running total.
    ''' Example: increments 5, 5, 5 with look 2 already holding 12 give 5, 12, 17.
    ''' </summary>
    Private Sub ComputeStageStatistics()
        Dim Look1 As Integer
        Dim N1Hist As Double = 0
        Dim N2Hist As Double = 0
        Dim N1x As Double
        Dim N2x As Double
        'Corrects Info by accounting for stage counts when information fractions are determined as equally spaced stages but accrual is slow and stage counts are low.
        'Updates Look sample sizes to cumulative values
        For Look1 = 1 To _looks(0).NumStages
            N1x = _looks(0).N1In(Look1)
            N2x = _looks(0).N2In(Look1)
            If _looks(Look1).M1.N > 0 Then
                N1Hist = _looks(Look1).M1.N
            Else
                N1Hist = N1Hist + N1x
            End If
            If _looks(Look1).M2.N > 0 Then
                N2Hist = _looks(Look1).M2.N
            Else
                N2Hist = N2Hist + N2x
            End If
            _looks(Look1).M1.N = N1Hist
            _looks(Look1).M2.N = N2Hist
            ' Dif.N is the combined cumulative total, and the last look's value is the denominator
            ' for PctN below.
            _looks(Look1).Dif.N = N1Hist + N2Hist
        Next
        ' ReDim without Preserve resets these arrays to zeros, sized so that indexes 1 to
        ' NumStages are valid.
        ReDim _meanSpec.PctN(_looks(0).NumStages)
        ReDim _meanSpec.Sigma1(_looks(0).NumStages)
        ReDim _meanSpec.Sigma2(_looks(0).NumStages)
        ReDim _meanSpec.Info(_looks(0).NumStages)
        ' When the last look has a positive combined count, percentages are relative to that
        ' total; totals 20, 40, 80 give 25, 50, 100.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then
            For Look1 = 1 To _looks(0).NumStages
                _meanSpec.PctN(Look1) = _looks(Look1).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100
                Dim Sigma1x, Sigma2x As Double
                Sigma1x = _meanSpec.Sigma1(Look1)
                ' Non-positive sigmas are replaced by 1 so each variance term stays positive.
                If Sigma1x <= 0 Then Sigma1x = 1
                Sigma2x = _meanSpec.Sigma2(Look1)
                If Sigma2x <= 0 Then Sigma2x = 1
                _meanSpec.Info(Look1) = 0
                Dim numx, denomx As Double
                ' Info is n1*n2/(n2*s1^2 + n1*s2^2), which equals 1/(s1^2/n1 + s2^2/n2); with n1 =
                ' n2 = 10 and both sigmas 1 it is 100/20 = 5.
                numx = _looks(Look1).M1.N * _looks(Look1).M2.N
                denomx = _looks(Look1).M2.N * Sigma1x * Sigma1x + _looks(Look1).M1.N * Sigma2x * Sigma2x
                ' Avoids dividing by zero when the counts give no denominator, leaving Info at 0.
                If denomx > 0 Then
                    _meanSpec.Info(Look1) = numx / denomx
                Else
                    _meanSpec.Info(Look1) = 0
                End If
            Next
        Else
            ' With no combined count at the last look, stages are treated as equally spaced, so
            ' three stages give 33.3, 66.7 and 100 percent, and Info is 0.
            For Look1 = 1 To _looks(0).NumStages
                _meanSpec.PctN(Look1) = (Look1 / _looks(0).NumStages) * 100
                _meanSpec.Info(Look1) = 0
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills the design row, then each interim look row, then the last look row. The look rows read
    ''' cumulative M1.N, M2.N and event counts of the form ComputeStageStatistics writes.
    ''' </summary>
    Private Sub ComputeStages()
        'Computes Info for design at each interim look
        Dim x1 As Double
        Dim Look1 As Integer
        Dim Look2 As Integer
        Dim i As Integer
        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For Look1 = 1 To .NumStages
                ' Design-row sample sizes per stage are derived from the full sizes in N1(0) and
                ' N2(0) at that stage's time fraction.
                .N1(Look1) = ComputeBoundaryValue(.N1(0), .InfoPropsActTime(Look1), _alpha, _timeScale, _iterations, _increment, _tolerance)
                .N2(Look1) = ComputeBoundaryValue(.N2(0), .InfoPropsActTime(Look1), _alpha, _timeScale, _iterations, _increment, _tolerance)
                ' InfoMaxVal uses the full sizes and the full time scale, so it is the same for
                ' every stage. InfoVal uses the stage sizes at the stage's share of the time
                ' scale, and their ratio is the achieved information fraction.
                .InfoMaxVal(Look1) = ComputeCombinedInformation(.Mean1Design, .Mean2Design, .N1(0), .N2(0), _boundary1, _boundary2, _alpha, _timeScale, _iterations, _increment, _tolerance)
                .InfoVal(Look1) = ComputeCombinedInformation(.Mean1Design, .Mean2Design, .N1(Look1), .N2(Look1), _boundary1, _boundary2, _alpha, .InfoPropsActTime(Look1) * _timeScale, _iterations, _increment, _tolerance)
                If .InfoMaxVal(Look1) <> 0 Then
                    .InfoPropsAct(Look1) = .InfoVal(Look1) / .InfoMaxVal(Look1)
                End If
                .TimeVal(Look1) = .InfoPropsActTime(Look1) * _timeScale
            Next
            ' Index 0 keeps the overall maximum, taken from the last stage.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
        End With
        Dim N2N1 As Double
        Dim x2 As Double
        ' N2(0) must be nonzero.
        N2N1 = _looks(0).N1(0) / _looks(0).N2(0)
        ' Each interim row Look1 holds observed values for stages up to Look1 and projections for
        ' later stages. Rows beyond _finalRow are left as zeroed by the ReDims.
        For Look1 = 1 To _looks(0).NumStages - 1
            With _looks(Look1)
                ' ReDim clears these arrays; Sig1Stg, Sig2Stg, Sig1K and Sig2K are not resized
                ' here and keep their values.
                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoPropsActTime(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)
                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .EventCount1(_looks(0).NumStages)
                ReDim .EventCount2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)
                ReDim .TimeVal(_looks(0).NumStages)
                For Look2 = 1 To _looks(0).NumStages
                    If Look1 <= _finalRow Then
                        ' Stages already reached take observed counts and event-based information,
                        ' with the time fraction taken as the actual stage time over _timeScale.
                        If Look2 <= Look1 Then
                            .N1(Look2) = _looks(Look2).M1.N
                            .N2(Look2) = _looks(Look2).M2.N
                            .EventCount1(Look2) = _looks(Look2).M1.EventCount
                            .EventCount2(Look2) = _looks(Look2).M2.EventCount
                            .InfoVal(Look2) = TwoSampleInfoCalc(.Sig1Stg(Look2), .Sig2Stg(Look2), .EventCount1(Look2), .EventCount2(Look2))
                            .InfoMaxVal(Look2) = _looks(0).InfoMaxVal(Look2)
                            .TimeVal(Look2) = _looks(0).TimeVal(Look2)
                            .InfoPropsAct(Look2) = .InfoVal(Look2) / .InfoMaxVal(Look2)
                            .InfoPropsActTime(Look2) = _stageTimes(Look2) / _timeScale
                        Else
                            ' Because Look2 runs upward, this row's InfoPropsActTime(Look1) is set
                            ' in the observed branch before any later stage reads it as x1. With
                            ' RemainLookProps 0, later design fractions are rescaled onto the span
                            ' from the observed fraction to 1. Example: observed 0.4 where the
                            ' design had 0.5, and a design 0.75 for the next stage, give 0.4 + 0.6
                            ' * 0.25 / 0.5 = 0.7.
                            If _meanSpec.RemainLookProps = 0 Then
                                x1 = _looks(Look1).InfoPropsActTime(Look1)
                                x2 = 1
                                .InfoPropsActTime(Look2) = x1 + (x2 - x1) * (_looks(0).InfoPropsActTime(Look2) - _looks(0).InfoPropsActTime(Look1)) / (x2 - _looks(0).InfoPropsActTime(Look1))
                            Else
                                ' Otherwise the design fraction is kept unless it falls below the
                                ' previous stage's fraction, in which case the same rescaling is
                                ' applied.
                                .InfoPropsActTime(Look2) = _looks(0).InfoPropsActTime(Look2)
                                If .InfoPropsActTime(Look2) < .InfoPropsActTime(Look2 - 1) Then
                                    x1 = _looks(Look1).InfoPropsActTime(Look1)
                                    x2 = 1
                                    .InfoPropsActTime(Look2) = x1 + (x2 - x1) * (_looks(0).InfoPropsActTime(Look2) - _looks(0).InfoPropsActTime(Look1)) / (x2 - _looks(0).InfoPropsActTime(Look1))
                                End If
                            End If
                            ' The target maximum information is carried forward from the previous
                            ' stage. For the first projected stage, that is the design value
                            ' copied in the observed branch.
                            .InfoMaxVal(Look2) = .InfoMaxVal(Look2 - 1)
                            'Assumes for subsequent stages the ratio (N1/N2) will be the same
                            'Assumes for the remaining stages, the sample sizes need to be based on Sigma1 and Sigma2
                            Dim RNum As Double = PlotFrameLayout.ComputeDiscountedRatio(.Sig1K(Look2), _boundary1, _alpha, _timeScale, _iterations, _increment, _tolerance)
                            Dim RDenom As Double = PlotFrameLayout.ComputeDiscountedRatio(.Sig2K(Look2), _boundary2, _alpha, _timeScale, _iterations, _increment, _tolerance)
                            ' FinalN2 scales the maximum information by both groups' ratios,
                            ' dividing the first by N2N1, so that FinalN1 = FinalN2 * N2N1 keeps
                            ' the design ratio N1(0)/N2(0).
                            .FinalN2(Look2) = .InfoMaxVal(Look2) * ((RNum / N2N1) + RDenom)
                            .FinalN1(Look2) = .FinalN2(Look2) * N2N1
                            .N1(Look2) = ComputeBoundaryValue(.FinalN1(Look2), .InfoPropsActTime(Look2), _alpha, _timeScale, _iterations, _increment, _tolerance)
                            ' Projected sizes are never allowed to fall below the previous stage's
                            ' size.
                            If .N1(Look2) < .N1(Look2 - 1) Then .N1(Look2) = .N1(Look2 - 1)
                            .N2(Look2) = ComputeBoundaryValue(.FinalN2(Look2), .InfoPropsActTime(Look2), _alpha, _timeScale, _iterations, _increment, _tolerance)
                            If .N2(Look2) < .N2(Look2 - 1) Then .N2(Look2) = .N2(Look2 - 1)
                            .InfoVal(Look2) = ComputeCombinedInformation(.Sig1K(Look2), .Sig2K(Look2), .N1(Look2), .N2(Look2), _boundary1, _boundary2, _alpha, .InfoPropsActTime(Look2) * _timeScale, _iterations, _increment, _tolerance)
                            If .InfoMaxVal(Look2) <> 0 Then
                                .InfoPropsAct(Look2) = .InfoVal(Look2) / .InfoMaxVal(Look2)
                            End If
                            .TimeVal(Look2) = .InfoPropsActTime(Look2) * _timeScale
                            ' Projected stages have no observed events, so their event counts get
                            ' a large negative value instead of a count.
                            .EventCount1(Look2) = -1.7E+308
                            .EventCount2(Look2) = -1.7E+308
                        End If
                    End If
                Next
            End With
        Next
        'Last Look
        With _looks(_looks(0).NumStages)
            ' The last look row is cleared here but refilled only when _finalRow equals the last
            ' stage; otherwise it stays zeroed.
            ReDim .InfoPropsAct(_looks(0).NumStages)
            ReDim .InfoPropsActTime(_looks(0).NumStages)
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)
            ReDim .N1(_looks(0).NumStages)
            ReDim .N2(_looks(0).NumStages)
            ReDim .EventCount1(_looks(0).NumStages)
            ReDim .EventCount2(_looks(0).NumStages)
            ReDim .FinalN1(_looks(0).NumStages)
            ReDim .FinalN2(_looks(0).NumStages)
            ReDim .N1In(_looks(0).NumStages)
            ReDim .N2In(_looks(0).NumStages)
            ReDim .TimeVal(_looks(0).NumStages)
            If _finalRow = _looks(0).NumStages Then
                ' Each earlier stage copies the diagonal entry from its own look row, that is, the
                ' values that row recorded for its own stage.
                For i = 1 To _looks(0).NumStages - 1
                    .N1(i) = _looks(i).M1.N
                    .N2(i) = _looks(i).M2.N
                    .EventCount1(i) = _looks(i).M1.EventCount
                    .EventCount2(i) = _looks(i).M2.EventCount
                    .InfoPropsAct(i) = _looks(i).InfoPropsAct(i)
                    .InfoPropsActTime(i) = _looks(i).InfoPropsActTime(i)
                    .TimeVal(i) = _looks(i).TimeVal(i)
                    .FinalN1(i) = _looks(i).FinalN1(i)
                    .FinalN2(i) = _looks(i).FinalN2(i)
                    .InfoVal(i) = _looks(i).InfoVal(i)
                    .InfoMaxVal(i) = _looks(i).InfoMaxVal(i)
                Next i
                'Redefine Last Look values for final look
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .EventCount1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.EventCount
                .EventCount2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.EventCount
                ' At the final look both fractions are set to 1, and InfoMaxVal is set to the same
                ' observed information as InfoVal.
                .InfoPropsAct(_looks(0).NumStages) = 1
                .InfoPropsActTime(_looks(0).NumStages) = 1
                .TimeVal(_looks(0).NumStages) = _stageTimes(_looks(0).NumStages)
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = TwoSampleInfoCalc(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .EventCount1(_looks(0).NumStages), .EventCount2(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = TwoSampleInfoCalc(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .EventCount1(_looks(0).NumStages), .EventCount2(_looks(0).NumStages))
            End If
        End With
    End Sub
    ''' <summary>
    ''' Records _finalRow as FinalStage and as NumStagesFinal on every row from 0 to LookCount, the
    ''' design row included.
    ''' </summary>
    Private Sub SetFinalStageCounts()
        FinalStage = _finalRow
        Dim Look1 As Integer
        For Look1 = 0 To LookCount
            _looks(Look1).NumStagesFinal = _finalRow
        Next
    End Sub
End Class
End Namespace
