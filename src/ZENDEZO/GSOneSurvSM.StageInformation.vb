Imports Reporting
Imports Reporting.GroupSequentialModule

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

#Region "Variables - Common"
#End Region

    ''' <summary>
    ''' Builds cumulative subject counts per stage, then each stage's percentage of the final total
    ''' and a per-stage information value. Stages are indexed 1 to Looks(0).NumStages.
    ''' </summary>
    Private Sub ComputeStageProportions()

        Dim StageI As Integer
        Dim NIn1Cum As Double = 0
        Dim NIn2Cum As Double = 0

        'Calculate the cumulative number of subjects
        For StageI = 1 To Looks(0).NumStages
            Dim NIn1 As Double = Looks(0).N1In(StageI), NIn2 As Double = Looks(0).N2In(StageI)
            ' An observed cumulative count (N > 0) replaces the running total. Otherwise the
            ' planned increment from Looks(0) is added, so later unobserved stages continue from
            ' the last observed count.
            If Looks(StageI).M1.N > 0 Then NIn1Cum = Looks(StageI).M1.N Else NIn1Cum += NIn1
            If Looks(StageI).M2.N > 0 Then NIn2Cum = Looks(StageI).M2.N Else NIn2Cum += NIn2
            Looks(StageI).M1.N = NIn1Cum
            Looks(StageI).M2.N = NIn2Cum
            Looks(StageI).Dif.N = NIn1Cum + NIn2Cum
        Next StageI

        MeanModel.PctN = New Double(Looks(0).NumStages) {}
        MeanModel.Sigma1 = New Double(Looks(0).NumStages) {}
        MeanModel.Sigma2 = New Double(Looks(0).NumStages) {}
        MeanModel.Info = New Double(Looks(0).NumStages) {}

        ' If the final stage total is zero, PctN cannot be divided out, so the Else branch falls
        ' back to even spacing.
        If Looks(Looks(0).NumStages).Dif.N > 0 Then
            For StageI = 1 To Looks(0).NumStages

                'Calculate the percentage of subjects
                MeanModel.PctN(StageI) = Looks(StageI).Dif.N / Looks(Looks(0).NumStages).Dif.N * 100

                'Grab the variances
                Dim Sigma1 As Double = MeanModel.Sigma1(StageI)
                ' A non-positive sigma is replaced by 1 so the denominator below stays positive.
                If Sigma1 <= 0 Then Sigma1 = 1
                Dim Sigma2 As Double = MeanModel.Sigma2(StageI)
                If Sigma2 <= 0 Then Sigma2 = 1

                'Calculate the Logrank statistic information
                'Note: this is not exact but I have never seen this table occur.
                'Note: This table would not occur if the planning used EvenSpacing
                MeanModel.Info(StageI) = 0
                Dim NumEventsMultiplication As Double = Looks(StageI).M1.N * Looks(StageI).M2.N
                Dim SampleSizeAddition As Double = Looks(StageI).M2.N * Sigma1 * Sigma1 + Looks(StageI).M1.N * Sigma2 * Sigma2
                ' A zero denominator leaves the information at 0 instead of dividing by zero.
                If SampleSizeAddition > 0 Then
                    MeanModel.Info(StageI) = NumEventsMultiplication / SampleSizeAddition
                Else
                    MeanModel.Info(StageI) = 0
                End If
            Next
        Else
            For StageI = 1 To Looks(0).NumStages
                ' Even spacing, e.g. with 4 stages PctN is 25, 50, 75, 100.
                MeanModel.PctN(StageI) = StageI / Looks(0).NumStages * 100
                MeanModel.Info(StageI) = 0
            Next StageI
        End If

    End Sub

    ''' <summary>
    ''' Fills the planned table in Looks(0), then re-plans each look up to InterimStageCount from
    ''' the observed results. The last look is handled separately.
    ''' </summary>
    Private Sub ComputeInformation()

        Dim StageI, LookI As Integer
        Dim ControlHR As Double
        Dim SampleRatio As Double

        With Looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For StageI = 1 To .NumStages

                'Calculate the sample size
                .N1(StageI) = ComputeBoundaryProbability(.N1(0), .InfoPropsActTime(StageI), MeanDesign, TimeScale, SimulationSeed, _
                                                         Precision, Tolerance)

                'Calculate the information..at the maximum number of subjects

                'Pass in the nominal values in the control group and use that to calculate the information
                .InfoMaxVal(StageI) = GSOneMeanInfoSM(.Mean2Design, .N1(0), Variance, MeanDesign, TimeScale, SimulationSeed, _
                                                      Precision, Tolerance)
                'Calculate the information ..at the current point (not including the final sample size)
                .InfoVal(StageI) = GSOneMeanInfoSM(.Mean2Design, .N1(StageI), Variance, MeanDesign, _
                                                   .InfoPropsActTime(StageI) * TimeScale, SimulationSeed, Precision, Tolerance)
                ' A zero maximum information leaves InfoPropsAct unchanged rather than dividing by
                ' zero.
                If (.InfoMaxVal(StageI) <> 0) Then
                    .InfoPropsAct(StageI) = .InfoVal(StageI) / .InfoMaxVal(StageI)
                End If
                .TimeVal(StageI) = .InfoPropsActTime(StageI) * TimeScale
            Next
            ' Index 0 carries the maximum information of the final stage.
            .InfoMaxVal(0) = .InfoMaxVal(.NumStages)
        End With

        'Calculate the looks for N1<>N2

        ControlHR = Looks(0).N2(0) / Looks(0).N1(0)

        ' Only looks before the last are handled here. The last look is filled after this loop.
        For LookI = 1 To Looks(0).NumStages - 1
            With Looks(LookI)
                'Calculate the renewed looks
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
                ' Stages run in ascending order, so stage LookI is filled before any later stage
                ' reads InfoPropsActTime(LookI) or index StageI - 1.
                For StageI = 1 To Looks(0).NumStages
                    If LookI <= InterimStageCount Then
                        ' Stages up to the current look take observed sizes, event counts and
                        ' times. Later stages are projected.
                        If StageI <= LookI Then
                            'Set the sample sizes, the event counts and the information values for looks before the current look

                            'Set the sample sizes in the two groups
                            .N1(StageI) = Looks(StageI).M1.N
                            .N2(StageI) = Looks(StageI).M2.N

                            'Set the event counts in the two groups
                            .EventCount1(StageI) = Looks(StageI).M1.EventCount
                            .EventCount2(StageI) = Looks(StageI).M2.EventCount

                            'Set the information values for these looks
                            .InfoVal(StageI) = Information(.Sig1Stg(StageI), .EventCount1(StageI))

                            'Set the information times for these looks
                            .InfoPropsActTime(StageI) = ActualTimes(StageI) / TimeScale

                            'Set the maximum information values for these looks

                            'Set the max information for these looks.  
                            'Use the true information for the maximum number of subjects
                            .InfoMaxVal(StageI) = Looks(0).InfoMaxVal(StageI)

                            'Only set the time values for these looks since they are not defined within the look at this point
                            .TimeVal(StageI) = Looks(0).TimeVal(StageI)

                            'Set the proportion of information
                            .InfoPropsAct(StageI) = .InfoVal(StageI) / .InfoMaxVal(StageI)
                        Else
                            'Set the information values for looks after the current look
                            'Calculate the information times for these looks

                            'Make sure the proportion of patients is increasing with information time
                            If (MeanModel.RemainLookProps = 0) Then
                                ' Maps the planned time linearly so that the current look lands on
                                ' its observed time and planned time 1 stays at 1. For example,
                                ' observed 0.4, planned look 0.5 and planned stage 0.75 give 0.4 +
                                ' 0.6 * 0.25 / 0.5 = 0.7.
                                Dim Prop1Look = Looks(LookI).InfoPropsActTime(LookI)
                                'Note:  If F = Look(LookI).N1(LookI) / Look(0).N1.N(LookI) 
                                'then Prop1Look  =F*F*(3-2*F) assuming the Wang-Tsaigas
                                'Use the sample size to  interpolate linearly in ln(N)
                                'This will give a convex sample size curve versus time
                                Dim PropML = 1.0                'This is the Prop1Look for the control group for the maximum number of subjects
                                Dim NML = Looks(0).InfoPropsActTime(StageI)     'The actual N for the control group for the maximum number of subjects
                                Dim NOneLook = Looks(0).InfoPropsActTime(LookI) 'The actual N for the control group at the current look
                                .InfoPropsActTime(StageI) = Prop1Look + (PropML - Prop1Look) * (NML - NOneLook) / (PropML - NOneLook)
                            Else

                                'Don't interpolate, just use the times from the existing table
                                .InfoPropsActTime(StageI) = Looks(0).InfoPropsActTime(StageI)

                                'Make sure the sample size is increasing with time
                                If (.InfoPropsActTime(StageI) < .InfoPropsActTime(StageI - 1)) Then

                                    Dim Prop1Look = Looks(LookI).InfoPropsActTime(LookI)
                                    'Note:  If F = Look(LookI).N1(LookI) / Look(0).N1.N(LookI) 
                                    'then Prop1Look  =F*F*(3-2*F) assuming the Wang-Tsaigas
                                    'Use the sample size to  interpolate linearly in ln(N)
                                    'This will give a convex sample size curve versus time
                                    Dim PropML = 1.0                'This is the Prop1Look for the control group for the maximum number of subjects
                                    Dim NML = Looks(0).InfoPropsActTime(StageI)     'The actual N for the control group for the maximum number of subjects
                                    Dim NOneLook = Looks(0).InfoPropsActTime(LookI) 'The actual N for the control group at the current look
                                    .InfoPropsActTime(StageI) = Prop1Look + (PropML - Prop1Look) * (NML - NOneLook) / (PropML - NOneLook)
                                End If

                            End If


                            'Set the max information for these looks.  Use the true information for the maximum number of subjects
                            .InfoMaxVal(StageI) = .InfoMaxVal(StageI - 1)

                            'Must use exact calculation here....
                            SampleRatio = PlotFrameLayout.ComputeDiscountedRatio(.Sig1K(StageI), Variance, MeanDesign, TimeScale, _
                                                                                 SimulationSeed, Precision, Tolerance)
                            ' The final sample size is the carried-forward maximum information
                            ' scaled by the ratio just computed.
                            .FinalN1(StageI) = .InfoMaxVal(StageI) * SampleRatio

                            'Set the N for the current look 
                            .N1(StageI) = ComputeBoundaryProbability(.FinalN1(StageI), .InfoPropsActTime(StageI), MeanDesign, TimeScale, _
                                                                     SimulationSeed, Precision, Tolerance)

                            'Make sure the proportions of subjects are increasing with information times
                            If (.N1(StageI) < .N1(StageI - 1)) Then
                                ' Clamps N1 so that it never decreases from one stage to the next.
                                .N1(StageI) = .N1(StageI - 1)
                            End If

                            'Calculate the information ..at the current point (not including the final sample size)
                            .InfoVal(StageI) = GSOneMeanInfoSM(.Sig1K(StageI), .N1(StageI), Variance, MeanDesign, _
                                                               .InfoPropsActTime(StageI) * TimeScale, SimulationSeed, Precision, Tolerance)
                            'Calculate the actual proportion of information without regard to looks that are too early
                            If (.InfoMaxVal(StageI) <> 0) Then
                                .InfoPropsAct(StageI) = .InfoVal(StageI) / .InfoMaxVal(StageI)
                            End If
                            .TimeVal(StageI) = .InfoPropsActTime(StageI) * TimeScale

                            ' This value, near the lowest Double, marks event counts for stages
                            ' not yet observed.
                            .EventCount1(StageI) = -1.7E+308
                            .EventCount2(StageI) = -1.7E+308
                        End If
                    End If
                Next 'Stage
            End With
        Next 'Look

        'Do the current stage
        With Looks(Looks(0).NumStages)
            'Calculate the renewed looks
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
            ' The last look is filled only when every stage has been observed. Otherwise its
            ' arrays stay zeroed from the ReDim above.
            If InterimStageCount = Looks(0).NumStages Then

                For StageI = 1 To Looks(0).NumStages - 1
                    .N1(StageI) = Looks(StageI).M1.N
                    .EventCount1(StageI) = Looks(StageI).M1.EventCount
                    ' Each earlier stage is copied from the look at which that stage was current.
                    .InfoPropsAct(StageI) = Looks(StageI).InfoPropsAct(StageI)
                    .InfoPropsActTime(StageI) = Looks(StageI).InfoPropsActTime(StageI)
                    .TimeVal(StageI) = Looks(StageI).TimeVal(StageI)
                    .FinalN1(StageI) = Looks(StageI).FinalN1(StageI)
                    .InfoVal(StageI) = Looks(StageI).InfoVal(StageI)
                    .InfoMaxVal(StageI) = Looks(StageI).InfoMaxVal(StageI)
                Next
                'Calculate the final stage
                .N1(Looks(0).NumStages) = Looks(Looks(0).NumStages).M1.N
                .EventCount1(Looks(0).NumStages) = Looks(Looks(0).NumStages).M1.EventCount
                ' The final stage is at full information and at information time 1 by definition.
                .InfoPropsAct(Looks(0).NumStages) = 1.0
                .InfoPropsActTime(Looks(0).NumStages) = 1.0
                .TimeVal(Looks(0).NumStages) = ActualTimes(Looks(0).NumStages)
                .FinalN1(Looks(0).NumStages) = Looks(Looks(0).NumStages).M1.N

                .InfoVal(Looks(0).NumStages) = Information(.Sig1Stg(Looks(0).NumStages), .EventCount1(Looks(0).NumStages))
                ' Maximum information equals the observed information here, matching the
                ' proportion of 1 set above.
                .InfoMaxVal(Looks(0).NumStages) = Information(.Sig1Stg(Looks(0).NumStages), .EventCount1(Looks(0).NumStages))

            End If
        End With


    End Sub
    ''' <summary>
    ''' Every look, including the plan in Looks(0), gets InterimStageCount as its final stage count.
    ''' Looks must therefore hold NumLooks + 1 entries.
    ''' </summary>
    Private Sub SetFinalStageCounts()

        _finalStageCount = InterimStageCount
        Dim LookI As Integer
        For LookI = 0 To NumLooks
            With Looks(LookI)
                .NumStagesFinal = InterimStageCount
            End With
        Next
    End Sub

End Class
End Namespace
