' Turns stored per-stage group counts into cumulative totals, percentages of the final total and
' per-stage information. It then builds, for each interim look, a row of sample sizes and
' information proportions covering every stage. _looks(0) holds the planned design: the stage
' count, planned proportions, Sig2K values and planned N's. _looks(1) to _looks(NumStages) hold
' each look's observed counts and its projected arrays. ComputeStageStatistics rewrites M1.N and
' M2.N as running totals, which ComputeInformation reads back as observed stage sizes.
' SectionCount splits looks with data from looks that fall back on the plan, and SetFinalStage
' copies it to every look.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI

#Region " Group Sequential Simulation and Interim Power Support Routines "

    Private Sub ComputeStageStatistics()
        'This routine computes the final values for the interim reports

        Dim i As Integer
        Dim N1Tot, N2Tot, TempSum, StrCnt, ProdN As Double
        N1Tot = 0 : N2Tot = 0
        For i = 1 To _looks(0).NumStages
            ' A positive recorded count is taken as the cumulative total for that stage; otherwise
            ' the planned increment N1In(i) is added to the running total. Example: recorded 0 and
            ' 0 with increments 30 and 30 give 30 and 60, while a recorded 50 at stage 2 replaces
            ' the sum and later stages build on 50.
            If _looks(i).M1.N > 0 Then N1Tot = _looks(i).M1.N Else N1Tot = N1Tot + _looks(0).N1In(i)
            If _looks(i).M2.N > 0 Then N2Tot = _looks(i).M2.N Else N2Tot = N2Tot + _looks(0).N2In(i)
            ' Writing the totals back makes M1.N and M2.N cumulative, so a later pass finds
            ' positive values and keeps them as they are.
            _looks(i).M1.N = N1Tot
            _looks(i).M2.N = N2Tot
            _looks(i).Dif.N = N1Tot + N2Tot
        Next i

        ' ReDim without Preserve discards and zero-fills these arrays, sized 0..NumStages so that
        ' stages index from 1.
        ReDim _meanType.PctN(_looks(0).NumStages)
        ReDim _meanType.Sigma1(_looks(0).NumStages)
        ReDim _meanType.Sigma2(_looks(0).NumStages)
        ReDim _meanType.Info(_looks(0).NumStages)
        ' Percentages are taken against the combined total of the last stage, and a zero total
        ' falls back to even spacing.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then
            For i = 1 To _looks(0).NumStages
                ' Example: cumulative totals of 40 and 100 give 40 and 100 percent.
                _meanType.PctN(i) = 100 * (_looks(i).Dif.N / _looks(_looks(0).NumStages).Dif.N)
                TempSum = _meanType.Sigma1(i)
                ' A non-positive spread value is replaced by 1 so the denominator below stays
                ' meaningful.
                If TempSum <= 0.0 Then TempSum = 1.0
                StrCnt = _meanType.Sigma2(i)
                If StrCnt <= 0.0 Then StrCnt = 1.0
                _meanType.Info(i) = 0 : ProdN = _looks(i).M1.N * _looks(i).M2.N
                ' Info is n1*n2/(n2*s1^2 + n1*s2^2), the reciprocal of s1^2/n1 + s2^2/n2. Example:
                ' n1 = n2 = 50 with both spreads 1 gives 2500/100 = 25.
                StrCnt = _looks(i).M2.N * TempSum * TempSum + _looks(i).M1.N * StrCnt * StrCnt
                If StrCnt > 0.0 Then _meanType.Info(i) = ProdN / StrCnt Else _meanType.Info(i) = 0
            Next i
        Else
            For i = 1 To _looks(0).NumStages
                ' With 4 stages this gives 25, 50, 75, 100, because VB's / operator returns a
                ' Double even for Integer operands.
                _meanType.PctN(i) = 100 * (i / _looks(0).NumStages)
                _meanType.Info(i) = 0
            Next i
        End If
    End Sub

    Private Sub ComputeInformation()
        Dim i, j As Integer
        Dim TempPctN2 As Double
        Dim tmin, tminv, mdif, mpct As Double

        With _looks(0)
            'now get information
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For i = 1 To .NumStages
                ' Planned stage size is total times planned proportion, e.g. 200 * 0.25 = 50.
                ' These must be filled first because the unreached-look branches below copy them.
                .N1(i) = .N1(0) * .InfoPropsAct(i)
                .N2(i) = .N2(0) * .InfoPropsAct(i)
                .InfoMaxVal(i) = CalcMaxInfo(_looks(0).Sig2K(i), .N1(0))
                .InfoVal(i) = .InfoPropsAct(i) * .InfoMaxVal(i)
            Next i
            ' Slot 0 keeps the maximum information of the final stage.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)

            TempPctN2 = _looks(0).N2(0) / _looks(0).N1(0)

            For i = 1 To _looks(0).NumStages - 1

                With _looks(i)
                    ReDim .InfoPropsAct(_looks(0).NumStages)
                    ReDim .InfoVal(_looks(0).NumStages)
                    ReDim .InfoMaxVal(_looks(0).NumStages)
                    ReDim .N1(_looks(0).NumStages)
                    ReDim .N2(_looks(0).NumStages)
                    ReDim .FinalN1(_looks(0).NumStages)
                    ReDim .FinalN2(_looks(0).NumStages)
                    ReDim .N1In(_looks(0).NumStages)
                    ReDim .N2In(_looks(0).NumStages)
                    'define N1 and N2 for period stages for future stages
                    '  assume 1 : Note these values will be recalculated
                    '  later with final N's
                    'For future looks when N has reached not yet reached
                    '  the correct final sample size, the future looks are
                    '  just recalculated using the final sample sizes.
                    '  As a result the N's do not change from this point.
                    '  The information also stops at the point where the
                    '  final N is reached.
                    'By defining the N's here, the information is computed
                    For j = 1 To _looks(0).NumStages
                        ' Looks up to SectionCount have data. For them, stages up to the look use
                        ' observed values and later stages are projected.
                        If i <= SectionCount Then
                            If j <= i Then
                                .N1(j) = _looks(j).M1.N
                                .N2(j) = _looks(j).M2.N
                                ' Information comes from the observed N while the maximum comes
                                ' from the plan, so InfoPropsAct is the fraction of planned
                                ' information reached.
                                .InfoVal(j) = CalcMaxInfo(_looks(0).Sig2K(j), .N1(j))
                                .InfoMaxVal(j) = _looks(0).InfoMaxVal(j)
                                .FinalN1(j) = .InfoMaxVal(j) * _looks(0).Sig2K(j) * (1 - _looks(0).Sig2K(j))
                                .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)
                            Else
                                If _meanType.RemainLookProps = 0 Then
                                    ' Reads the diagonal proportion stored when j equalled i
                                    ' earlier in this ascending loop.
                                    tmin = _looks(i).InfoPropsAct(i)
                                    tminv = 1.0
                                    mdif = _looks(0).InfoPropsAct(j)
                                    mpct = _looks(0).InfoPropsAct(i)
                                    ' Linearly maps the remaining planned range [mpct, 1] onto
                                    ' [tmin, 1]. Example: tmin 0.6, mpct 0.5, planned 0.75 gives
                                    ' 0.6 + 0.4 * 0.25 / 0.5 = 0.8.
                                    .InfoPropsAct(j) = tmin + (tminv - tmin) * (mdif - mpct) / (tminv - mpct)
                                Else
                                    'Replace with the original proportion
                                    .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                                    ' Keeps proportions non-decreasing: a planned value below the
                                    ' previous stage is rescaled instead.
                                    If .InfoPropsAct(j) < .InfoPropsAct(j - 1) Then
                                        tmin = _looks(i).InfoPropsAct(i)
                                        tminv = 1.0
                                        mdif = _looks(0).InfoPropsAct(j)
                                        mpct = _looks(0).InfoPropsAct(i)
                                        .InfoPropsAct(j) = tmin + (tminv - tmin) * (mdif - mpct) / (tminv - mpct)
                                    End If
                                End If
                                ' The maximum set at j = i is carried forward unchanged to every
                                ' later stage.
                                .InfoMaxVal(j) = .InfoMaxVal(j - 1)
                                .InfoVal(j) = .InfoMaxVal(j) * .InfoPropsAct(j)
                                .FinalN1(j) = .InfoMaxVal(j) * _looks(0).Sig2K(j) * (1 - _looks(0).Sig2K(j))
                                .N1(j) = .FinalN1(j) * .InfoPropsAct(j)
                            End If
                        Else
                            ' A look not yet reached takes the planned sizes and proportions
                            ' unchanged.
                            .N1(j) = _looks(0).N1(j)
                            .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                            .InfoVal(j) = CalcMaxInfo(_looks(0).Sig2K(j), .N1(j))
                            .InfoMaxVal(j) = CalcMaxInfo(_looks(0).Sig2K(j), .FinalN1(j))
                            .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                        End If
                    Next j
                End With
            Next i

            With _looks(_looks(0).NumStages)
                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)
                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)
                ' When every look has data, the final row is assembled from each earlier look's
                ' own-stage values.
                If SectionCount = _looks(0).NumStages Then
                    For i = 1 To _looks(0).NumStages - 1
                        .N1(i) = _looks(i).M1.N
                        .N2(i) = _looks(i).M2.N
                        .InfoPropsAct(i) = _looks(i).InfoPropsAct(i)
                        .FinalN1(i) = _looks(i).FinalN1(i)
                        .InfoVal(i) = _looks(i).InfoVal(i)
                        .InfoMaxVal(i) = _looks(i).InfoMaxVal(i)
                    Next i
                    .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                    .InfoPropsAct(_looks(0).NumStages) = 1.0
                    .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                    ' The last stage uses Sig2K(0) with proportion 1, so its InfoVal equals its
                    ' InfoMaxVal.
                    .InfoVal(_looks(0).NumStages) = CalcMaxInfo(_looks(0).Sig2K(0), .N1(_looks(0).NumStages))
                    .InfoMaxVal(_looks(0).NumStages) = CalcMaxInfo(_looks(0).Sig2K(0), .N1(_looks(0).NumStages))
                Else
                    ' Otherwise the final row is the plan, with the planned final N as the target
                    ' for every stage.
                    For i = 1 To _looks(0).NumStages
                        .N1(i) = _looks(0).N1(i)
                        .N2(i) = _looks(0).N2(i)
                        .FinalN1(i) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(i) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(i) = CalcMaxInfo(_looks(0).Sig2K(i), .N1(i))
                        .InfoMaxVal(i) = CalcMaxInfo(_looks(0).Sig2K(i), .FinalN1(i))
                        .InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                    Next i
                End If
            End With
        End With
    End Sub

    Private Sub SetFinalStage()
        'Purpose: set the number of stages actually simulated

        Dim Stage As Integer

        Offset = SectionCount

        ' Includes look 0 and runs to _stageCount, so every look records the same final stage
        ' count.
        For Stage = 0 To _stageCount
            _looks(Stage).NumStagesFinal = SectionCount
        Next Stage
    End Sub


#End Region

End Class
End Namespace
