' Builds cumulative sample totals and information values for a staged design. Looks(0) holds the
' planned design, and Looks(1) to Looks(NumStages) each hold one look's row of per-stage values.
' ComputeStageTotals turns per-stage counts into running totals and fills the MeanType percentages
' and information. ComputeInformationValues then builds the planned information curve on Looks(0).
' For every look up to FinalStageNumber it keeps the observed stages and projects the remaining
' ones. SetFinalStages records FinalStageNumber on every look.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneSurvNI

#Region " Variables "

#End Region

#Region " Calculation Routines "

        ''' <summary>
        ''' Turns per-stage counts into cumulative ones. A look whose M1.N or M2.N is already
        ''' positive keeps that value, and the running total restarts from it; otherwise the stage
        ''' increment from Looks(0).N1In or N2In is added. Example: N1In of 10, 10, 10 with M1.N of
        ''' 0, 25, 0 gives 10, 25, 35. Dif.N holds the two-group sum.
        ''' </summary>
        Private Sub ComputeStageTotals()

            Dim counter As Integer
            Dim cumm2 As Double = 0
            Dim cumm1 As Double = 0
            For counter = 1 To Me.Looks(0).NumStages
                Dim sj As Double = Me.Looks(0).N1In(counter)
                Dim fj As Double = Me.Looks(0).N2In(counter)
                If Me.Looks(counter).M1.N > 0 Then
                    cumm1 = Me.Looks(counter).M1.N
                Else
                    cumm1 = cumm1 + sj
                End If
                If Me.Looks(counter).M2.N > 0 Then
                    cumm2 = Me.Looks(counter).M2.N
                Else
                    cumm2 = cumm2 + fj
                End If
                Me.Looks(counter).M1.N = cumm1
                Me.Looks(counter).M2.N = cumm2
                Me.Looks(counter).Dif.N = cumm1 + cumm2
            Next counter
            ' ReDim without Preserve discards earlier contents, so each MeanType array starts at
            ' zero with slots 0 to NumStages; the loops below leave slot 0 untouched.
            ReDim Me.MeanType.PctN(Me.Looks(0).NumStages)
            ReDim Me.MeanType.Sigma1(Me.Looks(0).NumStages)
            ReDim Me.MeanType.Sigma2(Me.Looks(0).NumStages)
            ReDim Me.MeanType.Info(Me.Looks(0).NumStages)

            ' Percentages are scaled by the final look's combined total. When that total is zero,
            ' the else branch spaces them evenly instead and sets information to zero, which
            ' avoids dividing by zero.
            If Me.Looks(Me.Looks(0).NumStages).Dif.N > 0 Then
                Dim j As Integer
                For j = 1 To Me.Looks(0).NumStages
                    Dim sj2 As Double
                    Dim fj2 As Double
                    ' Example: combined totals of 20, 50 and 100 give 20, 50 and 100 percent, so
                    ' the last stage is always 100.
                    Me.MeanType.PctN(j) = Me.Looks(j).Dif.N / Me.Looks(Me.Looks(0).NumStages).Dif.N * 100
                    sj2 = Me.MeanType.Sigma1(j)
                    ' A non-positive standard deviation is replaced by 1 so the information
                    ' formula keeps a usable denominator.
                    If sj2 <= 0 Then
                        sj2 = 1
                    End If
                    fj2 = Me.MeanType.Sigma2(j)
                    If fj2 <= 0 Then
                        fj2 = 1
                    End If
                    Me.MeanType.Info(j) = 0

                    ' Information is n1*n2 / (n2*s1² + n1*s2²), which equals 1 / (s1²/n1 +
                    ' s2²/n2). With both sigmas at 1 and 10 per group it is 100 / 20 = 5. A zero
                    ' denominator, as when both counts are zero, leaves it at 0.
                    Dim infonumer As Double = Me.Looks(j).M1.N * Me.Looks(j).M2.N
                    Dim infodenom As Double = (Me.Looks(j).M2.N * sj2 * sj2) + (Me.Looks(j).M1.N * fj2 * fj2)
                    If infodenom > 0 Then
                        Me.MeanType.Info(j) = infonumer / infodenom
                    Else
                        Me.MeanType.Info(j) = 0
                    End If
                Next
            Else
                Dim j As Integer
                For j = 1 To Me.Looks(0).NumStages
                    ' With four stages this gives 25, 50, 75 and 100; "/" on integers yields a
                    ' Double, so nothing is truncated.
                    Me.MeanType.PctN(j) = j / Me.Looks(0).NumStages * 100
                    Me.MeanType.Info(j) = 0
                Next j
            End If
        End Sub

        ''' <summary>
        ''' Fills the planned curve on Looks(0) first. Then, for each look k below the last, it
        ''' builds a row where stages up to k carry observed values and later stages are projected.
        ''' Rows for looks beyond FinalStageNumber stay zero after their ReDim. Counts copied from
        ''' M1.N are cumulative only once ComputeStageTotals has run.
        ''' </summary>
        Private Sub ComputeInformationValues()

            Dim k As Integer, j As Integer
            Dim sig1OverSig2 As Double
            Dim ratio As Double
            Dim r As Double, s As Double, t As Double
            Dim rdot As Double
            With Me.Looks(0)
                ReDim .InfoVal(.NumStages)
                ReDim .InfoMaxVal(.NumStages)
                For j = 1 To .NumStages
                    ' Planned cumulative N1 at stage j comes from the full planned N1(0) and the
                    ' planned time fraction; N1(0) itself is kept because j starts at 1.
                    .N1(j) = ComputeCumulativeAlpha(.N1(0), .InfoPropsActTime(j), Me.AccrualRate, Me.TimeScale, Me.IntegrationSteps, Me.SpendingParameter, Me._alphaLevel)
                    ' None of these arguments depends on j, so every stage gets the same maximum
                    ' information, taken at full time.
                    .InfoMaxVal(j) = ComputeExpectedInformation(.Mean2Design, .N1(0), Me.DesignVariance, Me.AccrualRate, Me.TimeScale, Me.IntegrationSteps, Me.SpendingParameter, Me._alphaLevel)
                    .InfoVal(j) = ComputeExpectedInformation(.Mean2Design, .N1(j), Me.DesignVariance, Me.AccrualRate, .InfoPropsActTime(j) * Me.TimeScale, Me.IntegrationSteps, Me.SpendingParameter, Me._alphaLevel)
                    ' When the maximum is zero, InfoPropsAct(j) keeps whatever it already held.
                    If .InfoMaxVal(j) <> 0 Then
                        .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)
                    End If
                    .TimeVal(j) = .InfoPropsActTime(j) * Me.TimeScale
                Next j
            End With
            Me.Looks(0).InfoMaxVal(0) = Me.Looks(0).InfoMaxVal(Me.Looks(0).NumStages)
            sig1OverSig2 = Me.Looks(0).N2(0) / Me.Looks(0).N1(0)

            ' Within a look, stage j = k is filled before the later stages, because the projection
            ' reads Looks(k).InfoPropsActTime(k) written at that step.
            For k = 1 To Me.Looks(0).NumStages - 1
                With Me.Looks(k)
                    ' ReDim clears every per-stage array of this look, so nothing from an earlier
                    ' call survives.
                    ReDim .InfoPropsAct(Me.Looks(0).NumStages)
                    ReDim .InfoPropsActTime(Me.Looks(0).NumStages)
                    ReDim .InfoVal(Me.Looks(0).NumStages)
                    ReDim .InfoMaxVal(Me.Looks(0).NumStages)
                    ReDim .N1(Me.Looks(0).NumStages)
                    ReDim .N2(Me.Looks(0).NumStages)
                    ReDim .EventCount1(Me.Looks(0).NumStages)
                    ReDim .EventCount2(Me.Looks(0).NumStages)
                    ReDim .FinalN1(Me.Looks(0).NumStages)
                    ReDim .FinalN2(Me.Looks(0).NumStages)
                    ReDim .N1In(Me.Looks(0).NumStages)
                    ReDim .N2In(Me.Looks(0).NumStages)
                    ReDim .TimeVal(Me.Looks(0).NumStages)
                    For j = 1 To Me.Looks(0).NumStages
                        If k <= Me.FinalStageNumber Then
                            ' For observed stages, counts come from look j itself, information
                            ' from its events, and the time fraction from the actual stage time
                            ' divided by TimeScale.
                            If j <= k Then
                                .N1(j) = Me.Looks(j).M1.N
                                .N2(j) = Me.Looks(j).M2.N
                                .EventCount1(j) = Me.Looks(j).M1.EventCount
                                .EventCount2(j) = Me.Looks(j).M2.EventCount
                                .InfoVal(j) = ComputeEventInformation(.Sig1Stg(j), .EventCount1(j))
                                .InfoPropsActTime(j) = Me.StageTimes(j) / Me.TimeScale
                                .InfoMaxVal(j) = Me.Looks(0).InfoMaxVal(j)
                                .TimeVal(j) = Me.Looks(0).TimeVal(j)
                                .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)
                            Else
                                ' The planned interval from rdot to 1 is stretched onto the
                                ' interval from the actual fraction r to 1. Example: planned
                                ' fractions 0.25, 0.5, 0.75, 1 with an actual first look at 0.4
                                ' give 0.6, 0.8 and 1 for the later stages.
                                If Me.MeanType.RemainLookProps = 0 Then
                                    r = Me.Looks(k).InfoPropsActTime(k)
                                    s = 1
                                    t = Me.Looks(0).InfoPropsActTime(j)
                                    rdot = Me.Looks(0).InfoPropsActTime(k)
                                    .InfoPropsActTime(j) = r + (s - r) * (t - rdot) / (s - rdot)
                                Else
                                    ' Planned fractions are used as they stand unless one falls
                                    ' below the previous stage (for j = k + 1, the actual time at
                                    ' look k); in that case the same rescaling is applied.
                                    .InfoPropsActTime(j) = Me.Looks(0).InfoPropsActTime(j)
                                    If .InfoPropsActTime(j) < .InfoPropsActTime(j - 1) Then
                                        r = Me.Looks(k).InfoPropsActTime(k)
                                        s = 1
                                        t = Me.Looks(0).InfoPropsActTime(j)
                                        rdot = Me.Looks(0).InfoPropsActTime(k)
                                        .InfoPropsActTime(j) = r + (s - r) * (t - rdot) / (s - rdot)
                                    End If
                                End If

                                ' Maximum information is carried forward from stage k, which holds
                                ' the planned value copied from Looks(0).
                                .InfoMaxVal(j) = .InfoMaxVal(j - 1)
                                ratio = PlotFrameLayout.ComputeDiscountedRatio(.Sig1K(j), Me.DesignVariance, Me.AccrualRate, Me.TimeScale, Me.IntegrationSteps, Me.SpendingParameter, Me._alphaLevel)
                                ' Projected final N1 scales that maximum by the ratio for this
                                ' stage's Sig1K. The projected cumulative N1 then follows from it
                                ' and the projected time fraction.
                                .FinalN1(j) = .InfoMaxVal(j) * ratio
                                .N1(j) = ComputeCumulativeAlpha(.FinalN1(j), .InfoPropsActTime(j), Me.AccrualRate, Me.TimeScale, Me.IntegrationSteps, Me.SpendingParameter, Me._alphaLevel)
                                ' Clamping keeps a projected cumulative count from dropping below
                                ' the previous stage, including the last observed one.
                                If .N1(j) < .N1(j - 1) Then
                                    .N1(j) = .N1(j - 1)
                                End If
                                .InfoVal(j) = ComputeExpectedInformation(.Sig1K(j), .N1(j), Me.DesignVariance, Me.AccrualRate, .InfoPropsActTime(j) * Me.TimeScale, Me.IntegrationSteps, Me.SpendingParameter, Me._alphaLevel)
                                If .InfoMaxVal(j) <> 0 Then
                                    .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)
                                End If
                                .TimeVal(j) = .InfoPropsActTime(j) * Me.TimeScale
                                ' Projected stages have no observed events. -1.7E+308 lies near
                                ' the most negative Double, so it cannot be taken for a real
                                ' count.
                                .EventCount1(j) = -1.7E+308
                                .EventCount2(j) = -1.7E+308
                            End If
                        End If

                    Next
                End With
            Next k

            ' The last look is rebuilt from fresh arrays and stays all zero unless the trial
            ' reached its final stage.
            Me.Looks(Me.Looks(0).NumStages).InfoPropsAct = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).InfoPropsActTime = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).InfoVal = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).InfoMaxVal = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).N1 = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).N2 = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).EventCount1 = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).EventCount2 = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).FinalN1 = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).FinalN2 = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).N1In = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).N2In = New Double(Me.Looks(0).NumStages) {}
            Me.Looks(Me.Looks(0).NumStages).TimeVal = New Double(Me.Looks(0).NumStages) {}
            ' Each earlier stage j copies the entry (j, j) from look j, meaning the value look j
            ' held at its own stage, which the k loop above has already set.
            If Me.FinalStageNumber = Me.Looks(0).NumStages Then
                For j = 1 To Me.Looks(0).NumStages - 1
                    Me.Looks(Me.Looks(0).NumStages).N1(j) = Me.Looks(j).M1.N
                    Me.Looks(Me.Looks(0).NumStages).EventCount1(j) = Me.Looks(j).M1.EventCount
                    Me.Looks(Me.Looks(0).NumStages).InfoPropsAct(j) = Me.Looks(j).InfoPropsAct(j)
                    Me.Looks(Me.Looks(0).NumStages).InfoPropsActTime(j) = Me.Looks(j).InfoPropsActTime(j)
                    Me.Looks(Me.Looks(0).NumStages).TimeVal(j) = Me.Looks(j).TimeVal(j)
                    Me.Looks(Me.Looks(0).NumStages).FinalN1(j) = Me.Looks(j).FinalN1(j)
                    Me.Looks(Me.Looks(0).NumStages).InfoVal(j) = Me.Looks(j).InfoVal(j)
                    Me.Looks(Me.Looks(0).NumStages).InfoMaxVal(j) = Me.Looks(j).InfoMaxVal(j)

                Next j
                ' At the final stage the observed counts are used and both proportions are 1.
                ' InfoVal and InfoMaxVal come from identical calls, so their ratio agrees with the
                ' proportion of 1.
                Me.Looks(Me.Looks(0).NumStages).N1(Me.Looks(0).NumStages) = Me.Looks(Me.Looks(0).NumStages).M1.N
                Me.Looks(Me.Looks(0).NumStages).EventCount1(Me.Looks(0).NumStages) = Me.Looks(Me.Looks(0).NumStages).M1.EventCount
                Me.Looks(Me.Looks(0).NumStages).InfoPropsAct(Me.Looks(0).NumStages) = 1
                Me.Looks(Me.Looks(0).NumStages).InfoPropsActTime(Me.Looks(0).NumStages) = 1
                Me.Looks(Me.Looks(0).NumStages).TimeVal(Me.Looks(0).NumStages) = Me.StageTimes(Me.Looks(0).NumStages)
                Me.Looks(Me.Looks(0).NumStages).FinalN1(Me.Looks(0).NumStages) = Me.Looks(Me.Looks(0).NumStages).M1.N
                Me.Looks(Me.Looks(0).NumStages).InfoVal(Me.Looks(0).NumStages) = ComputeEventInformation(Me.Looks(Me.Looks(0).NumStages).Sig1Stg(Me.Looks(0).NumStages), Me.Looks(Me.Looks(0).NumStages).EventCount1(Me.Looks(0).NumStages))
                Me.Looks(Me.Looks(0).NumStages).InfoMaxVal(Me.Looks(0).NumStages) = ComputeEventInformation(Me.Looks(Me.Looks(0).NumStages).Sig1Stg(Me.Looks(0).NumStages), Me.Looks(Me.Looks(0).NumStages).EventCount1(Me.Looks(0).NumStages))
            End If
        End Sub

        ''' <summary>
        ''' Sets ActiveStageCount and sets NumStagesFinal on every look from 0 to MaxStage, so Looks
        ''' needs at least MaxStage + 1 entries.
        ''' </summary>
        Private Sub SetFinalStages()
            Me.ActiveStageCount = FinalStageNumber
            Dim ii As Integer = 0
            Dim k As Integer
            For k = ii To Me.MaxStage
                Me.Looks(k).NumStagesFinal = FinalStageNumber
            Next k
        End Sub

#End Region

    End Class
End Namespace
