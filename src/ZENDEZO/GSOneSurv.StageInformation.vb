' Builds per-stage sample totals and statistical information for a group sequential design, then
' projects information for the stages that follow each interim look. Looks(0) supplies the stage
' count and the planned per-stage values, and Looks(1) to Looks(K) hold each look's sample sizes
' and event counts. ComputeStageTotals fills the running totals, accrual percentages and
' information in _meanResults. ComputeInterimInfo reads those totals back from Looks(Stg).M1 and
' M2 to rebuild each look's arrays. SetFinalStages stores FirstIndex as the final stage count on
' every look.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ' Declaration of variables

    Private Sub ComputeStageTotals()
        ' To add the n1 and n2 together.

        Dim CumN1, CumN2 As Double
        Dim Stg As Integer
        Dim J As Integer

        ' The running totals carry from one stage to the next, so they are reset only once, before
        ' the loop.
        CumN2 = 0#
        CumN1 = 0#

        For Stg = 1 To Looks(0).NumStages
            With Looks(Stg)
                ' If a stage's own M1.N or M2.N is positive, it replaces the running total.
                ' Otherwise the planned increment is added. Example: with N1In of 10 per stage,
                ' stage 1 M1.N = 12 and stage 2 M1.N = 0, the totals are 12 and then 22.
                Dim Wn1 As Double = Looks(0).N1In(Stg)
                Dim Wn2 As Double = Looks(0).N2In(Stg)

                ' Start the Cumn1 from the first stage
                If .M1.N > 0 Then
                    CumN1 = .M1.N
                Else
                    CumN1 = CumN1 + Wn1
                End If

                If .M2.N > 0 Then
                    CumN2 = .M2.N
                Else
                    CumN2 = CumN2 + Wn2
                End If

                ' The stage counts are overwritten with the running totals, and Dif.N holds the
                ' combined size used for the percentages below.
                .M1.N = CumN1
                .M2.N = CumN2
                .Dif.N = CumN1 + CumN2

            End With
        Next Stg

        With _meanResults
            ' ReDim without Preserve throws away the old arrays and returns zeroed arrays indexed
            ' 0 to K. Only indexes 1 to K are filled here.
            ReDim .PctN(Looks(0).NumStages)    ' Proportion of accruals
            ReDim .Sigma1(Looks(0).NumStages)
            ReDim .Sigma2(Looks(0).NumStages)

            ReDim .Info(Looks(0).NumStages)
        End With
        ' Activate Sep 17, 2010
        If Looks(Looks(0).NumStages).Dif.N > 0 Then
            For Stg = 1 To Looks(0).NumStages

                ' Each stage's combined total is taken as a share of the last stage's. Example:
                ' totals of 40 and 100 give 40 and 100.
                _meanResults.PctN(Stg) = Looks(Stg).Dif.N / Looks(Looks(0).NumStages).Dif.N * 100.0#

                Dim Sigma1 As Double = _meanResults.Sigma1(Stg)
                Dim Sigma2 As Double = _meanResults.Sigma2(Stg)

                ' A sigma that is zero or negative is treated as 1, so the information below
                ' reduces to n1*n2/(n1+n2).
                If Sigma1 <= 0.0# Then
                    Sigma1 = 1.0#
                End If
                If Sigma2 <= 0.0# Then
                    Sigma2 = 1.0#
                End If

                _meanResults.Info(Stg) = 0.0#

                Dim NuTemp, DeTemp As Double
                ' Information is n1*n2 / (n2*s1² + n1*s2²). Example: n1 = n2 = 20 with both sigmas
                ' 1 gives 400/40 = 10. A zero denominator leaves the information at 0.
                NuTemp = Looks(Stg).M1.N * Looks(Stg).M2.N
                DeTemp = Looks(Stg).M2.N * Sigma1 * Sigma1 + Looks(Stg).M1.N * Sigma2 * Sigma2

                If DeTemp > 0.0# Then
                    _meanResults.Info(Stg) = NuTemp / DeTemp
                Else
                    _meanResults.Info(Stg) = 0.0#
                End If

            Next Stg
        Else
            For J = 1 To Looks(0).NumStages
                ' If the last stage has no combined total, accrual is spread evenly. Example: K =
                ' 4 gives 25, 50, 75 and 100.
                _meanResults.PctN(J) = J / CDbl(Looks(0).NumStages) * 100.0#
                _meanResults.Info(J) = 0.0#
            Next J
        End If

    End Sub ' ComputeStageTotals

    ''' <summary>
    ''' Fills the planned information curve on Looks(0) first, because each later look copies values
    ''' from it. Then, for each interim look, it keeps the data up to that look and projects the
    ''' later stages.
    ''' </summary>
    Private Sub ComputeInterimInfo()

        Dim K1Temp As Double
        Dim Stg, Cnt As Integer

        With Looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)

            For Stg = 1 To .NumStages
                ' N1(0) is the base size for every stage. Stage indexes start at 1, so N1(0) is
                ' never overwritten by this loop.
                .N1(Stg) = ComputeSpentAlpha(.N1(0), .InfoPropsActTime(Stg), _betaLevel, _scatterRatio, _iterationStep, _precision, _alphaLevel)

                ' The maximum information uses N1(0) and the full _scatterRatio, so every stage
                ' gets the same value.
                .InfoMaxVal(Stg) = InfoIncRemp(.Mean2Design, .N1(0), _lowerLimit, _betaLevel, _scatterRatio, _iterationStep, _precision, _alphaLevel)
                .InfoVal(Stg) = InfoIncRemp(.Mean2Design, .N1(Stg), _lowerLimit, _betaLevel, .InfoPropsActTime(Stg) * _scatterRatio, _iterationStep, _precision, _alphaLevel)

                ' When the maximum is zero, InfoPropsAct keeps whatever value it had before.
                If .InfoMaxVal(Stg) <> 0.0# Then
                    .InfoPropsAct(Stg) = .InfoVal(Stg) / .InfoMaxVal(Stg)
                End If

                .TimeVal(Stg) = .InfoPropsActTime(Stg) * _scatterRatio
            Next Stg
            ' Index 0 keeps the final stage's maximum information.
            .InfoMaxVal(0) = .InfoMaxVal(.NumStages)
        End With

        Dim DenK2 As Double
        DenK2 = Looks(0).N2(0) / Looks(0).N1(0)
        ' Each of the looks 1 to K-1 is cleared and rebuilt. A look whose index is above
        ' FirstIndex stays all zeros.
        For Cnt = 1 To Looks(0).NumStages - 1       ' 1 To NumStages - 1
            With Looks(Cnt)
                ReDim .InfoPropsAct(Looks(0).NumStages)
                ReDim .InfoPropsActTime(Looks(0).NumStages)
                ReDim .InfoVal(Looks(0).NumStages)
                ReDim .InfoMaxVal(Looks(0).NumStages)
                ReDim .N1(Looks(0).NumStages)
                ReDim .N2(Looks(0).NumStages)
                ReDim .EventCount1(Looks(0).NumStages)
                ReDim .EventCount2(Looks(0).NumStages)
                ReDim .FinalN1(Looks(0).NumStages)
                ReDim .FinalN2(Looks(0).NumStages)
                ReDim .N1In(Looks(0).NumStages)
                ReDim .N2In(Looks(0).NumStages)
                ReDim .TimeVal(Looks(0).NumStages)

                For Stg = 1 To Looks(0).NumStages
                    ' Using the N1 of the first stage to estimate the informat
                    If Cnt <= FirstIndex Then
                        ' Stages up to the current look take their sample sizes and event counts
                        ' from each stage's own Looks entry. Information comes from the event
                        ' count, and the maximum information and time are copied from Looks(0).
                        If Stg <= Cnt Then
                            ' Sept 27, 2009
                            .N1(Stg) = Looks(Stg).M1.N
                            .N2(Stg) = Looks(Stg).M2.N

                            .EventCount1(Stg) = Looks(Stg).M1.EventCount

                            ' Dec 6, 2014
                            .InfoVal(Stg) = InfoIncEC(.Sig1Stg(Stg), .EventCount1(Stg))
                            .InfoPropsActTime(Stg) = _scatterX(Stg) / _scatterRatio
                            .InfoMaxVal(Stg) = Looks(0).InfoMaxVal(Stg)
                            .TimeVal(Stg) = Looks(0).TimeVal(Stg)
                            .InfoPropsAct(Stg) = .InfoVal(Stg) / .InfoMaxVal(Stg)
                            ' End of Dec 6, 2014
                        Else
                            ' Sept 23, 2015: if RemainLookProps = 0,
                            ' .InfoPropsActTime(Stg) would equal to
                            ' other stage info
                            If _meanResults.RemainLookProps = 0 Then
                                ' Stage Cnt is filled earlier in this loop, so its time fraction
                                ' is already set here. The planned fractions that remain are
                                ' rescaled into the gap between that fraction and 1. Example: look
                                ' fraction 0.4, planned 0.5 at the look and 0.75 here gives 0.4 +
                                ' 0.6 × 0.25 / 0.5 = 0.7.
                                .InfoPropsActTime(Stg) = Looks(Cnt).InfoPropsActTime(Cnt) + (1.0# - Looks(Cnt).InfoPropsActTime(Cnt)) * (Looks(0).InfoPropsActTime(Stg) - Looks(0).InfoPropsActTime(Cnt)) / (1.0# - Looks(0).InfoPropsActTime(Cnt))
                            Else       ' RemainLookProps > 0
                                .InfoPropsActTime(Stg) = Looks(0).InfoPropsActTime(Stg)

                                ' The planned fraction is kept unless it would fall below the
                                ' previous stage's fraction. In that case the rescaled value is
                                ' used, as in the zero case above.
                                If .InfoPropsActTime(Stg) < .InfoPropsActTime(Stg - 1) Then
                                    .InfoPropsActTime(Stg) = Looks(Cnt).InfoPropsActTime(Cnt) + (1.0# - Looks(Cnt).InfoPropsActTime(Cnt)) * (Looks(0).InfoPropsActTime(Stg) - Looks(0).InfoPropsActTime(Cnt)) / (1.0# - Looks(0).InfoPropsActTime(Cnt))
                                End If
                            End If

                            ' The maximum is chained from the previous stage, so every projected
                            ' stage carries the same maximum as the look's last filled stage.
                            .InfoMaxVal(Stg) = .InfoMaxVal(Stg - 1)
                            ' The ratio from PlotFrameLayout is applied to the maximum information
                            ' to give the final sample size that is then spent over time.
                            K1Temp = PlotFrameLayout.ComputeDiscountedRatio(.Sig1K(Stg), _lowerLimit, _betaLevel, _scatterRatio, _iterationStep, _precision, _alphaLevel)
                            ' Dec 19, 2010
                            .FinalN1(Stg) = .InfoMaxVal(Stg) * K1Temp

                            .N1(Stg) = ComputeSpentAlpha(.FinalN1(Stg), .InfoPropsActTime(Stg), _betaLevel, _scatterRatio, _iterationStep, _precision, _alphaLevel)
                            ' The projected size is clamped so it never falls below the previous
                            ' stage's.
                            If .N1(Stg) < .N1(Stg - 1) Then
                                .N1(Stg) = .N1(Stg - 1)
                            End If

                            ' End of Dec 19, 2010
                            .InfoVal(Stg) = InfoIncRemp(.Sig1K(Stg), .N1(Stg), _lowerLimit, _betaLevel, .InfoPropsActTime(Stg) * _scatterRatio, _iterationStep, _precision, _alphaLevel)

                            If .InfoMaxVal(Stg) <> 0.0# Then
                                .InfoPropsAct(Stg) = .InfoVal(Stg) / .InfoMaxVal(Stg)
                            End If

                            .TimeVal(Stg) = .InfoPropsActTime(Stg) * _scatterRatio

                            ' A value near the most negative Double marks event counts that are
                            ' projected, not observed.
                            .EventCount1(Stg) = -1.7E+308      ' Set -1.7E308 for label
                            .EventCount2(Stg) = -1.7E+308      ' Set -1.7E308 for label
                        End If
                    End If
                Next Stg
            End With
        Next Cnt

        ' The last look is always cleared. It is filled only when FirstIndex reaches the last
        ' stage.
        With Looks(Looks(0).NumStages)
            ReDim .InfoPropsAct(Looks(0).NumStages)
            ReDim .InfoPropsActTime(Looks(0).NumStages)
            ReDim .InfoVal(Looks(0).NumStages)
            ReDim .InfoMaxVal(Looks(0).NumStages)
            ReDim .N1(Looks(0).NumStages)
            ReDim .N2(Looks(0).NumStages)
            ReDim .EventCount1(Looks(0).NumStages)
            ReDim .EventCount2(Looks(0).NumStages)
            ReDim .FinalN1(Looks(0).NumStages)
            ReDim .FinalN2(Looks(0).NumStages)
            ReDim .N1In(Looks(0).NumStages)
            ReDim .N2In(Looks(0).NumStages)
            ReDim .TimeVal(Looks(0).NumStages)
            ' May 25, 2014:  add this section
            If FirstIndex = Looks(0).NumStages Then
                For Cnt = 1 To Looks(0).NumStages - 1

                    .N1(Cnt) = Looks(Cnt).M1.N
                    .EventCount1(Cnt) = Looks(Cnt).M1.EventCount
                    ' Each earlier stage copies the diagonal entry, which is that look's value for
                    ' its own stage.
                    .InfoPropsAct(Cnt) = Looks(Cnt).InfoPropsAct(Cnt)
                    .InfoPropsActTime(Cnt) = Looks(Cnt).InfoPropsActTime(Cnt)
                    .TimeVal(Cnt) = Looks(Cnt).TimeVal(Cnt)
                    .FinalN1(Cnt) = Looks(Cnt).FinalN1(Cnt)
                    .InfoVal(Cnt) = Looks(Cnt).InfoVal(Cnt)
                    .InfoMaxVal(Cnt) = Looks(Cnt).InfoMaxVal(Cnt)
                Next Cnt

                .N1(Looks(0).NumStages) = Looks(Looks(0).NumStages).M1.N
                .EventCount1(Looks(0).NumStages) = Looks(Looks(0).NumStages).M1.EventCount
                ' The final stage has time fraction 1. Its information and maximum both come from
                ' the same InfoIncEC call, so its proportion is 1.
                .InfoPropsAct(Looks(0).NumStages) = 1.0#
                .InfoPropsActTime(Looks(0).NumStages) = 1.0#
                .TimeVal(Looks(0).NumStages) = _scatterX(Looks(0).NumStages)
                .FinalN1(Looks(0).NumStages) = Looks(Looks(0).NumStages).M1.N

                ' Dec 9, 2014: InfoActual is replaced by InfoIncEC
                .InfoVal(Looks(0).NumStages) = InfoIncEC(.Sig1Stg(Looks(0).NumStages), .EventCount1(Looks(0).NumStages))
                .InfoMaxVal(Looks(0).NumStages) = InfoIncEC(.Sig1Stg(Looks(0).NumStages), .EventCount1(Looks(0).NumStages))

            End If

        End With

    End Sub ' ComputeInterimInfo

    ''' <summary>
    ''' Sets _currentStages and NumStagesFinal on looks 0 to LastIndex to FirstIndex, so later code
    ''' works with the current number of stages and not the number first planned.
    ''' </summary>
    Private Sub SetFinalStages()

        _currentStages = FirstIndex        ' With current K-stages not the original K-stages
        Dim Cnt As Integer

        For Cnt = 0 To LastIndex
            Looks(Cnt).NumStagesFinal = FirstIndex
        Next Cnt

    End Sub ' SetFinalStages

End Class
End Namespace
