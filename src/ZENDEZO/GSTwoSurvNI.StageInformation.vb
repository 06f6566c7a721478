Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    'module level variables

    ''' <summary>
    '''   Calculates the cumulative sample sizes, the percent of the sample size and the information at each stage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ComputeInformation()
        'calculates the PctN and Info

        'declare variables
        Dim n1Tmp As Double 'estimate of the sample size in group 1
        Dim n2Tmp As Double 'estimate of the sample size in group 2
        Dim InfoNum As Double 'numerator of the sample size
        Dim InfoDenom As Double 'denominator for the sample size
        Dim SigmaVal1 As Double 'variance of treatment 1 group
        Dim SigmaVal2 As Double 'variance of treatment 2 group
        Dim i As Integer

        'declare variables for the cummulative sample sizes
        Dim sumSizeInc As Double
        Dim prevSizeInc As Double
        Dim s As Integer

        'start the first stage cummulative sample size at zero
        sumSizeInc = 0
        prevSizeInc = 0

        ' Look 0 holds the design inputs, and looks 1 to NumStages hold each stage's recorded
        ' values.
        For s = 1 To _looks(0).NumStages
            n1Tmp = _looks(0).N1In(s)
            n2Tmp = _looks(0).N2In(s)

            ' A look with an entered size overrides the running total, and later stages add their
            ' increments to it. For example, increments 10, 10, 10 with 25 entered at look 2 give
            ' 10, 25, 35.
            If (_looks(s).M1.N > 0) Then sumSizeInc = _looks(s).M1.N Else sumSizeInc += n1Tmp
            If (_looks(s).M2.N > 0) Then prevSizeInc = _looks(s).M2.N Else prevSizeInc += n2Tmp

            'set the variables equal to the cummulative sample sizes
            _looks(s).M1.N = sumSizeInc
            _looks(s).M2.N = prevSizeInc
            ' Dif.N is the two-group total, and PctN is measured against its value at the last
            ' stage.
            _looks(s).Dif.N = sumSizeInc + prevSizeInc
        Next s

        ' ReDim without Preserve clears these arrays; index 0 is left unused and stages run from 1
        ' to NumStages.
        ReDim _meanType.PctN(_looks(0).NumStages)
        ReDim _meanType.Sigma1(_looks(0).NumStages)
        ReDim _meanType.Sigma2(_looks(0).NumStages)
        ReDim _meanType.Info(_looks(0).NumStages)

        'if there is no final sample size, just set the pct equal to i/(num stages)
        If _looks(_looks(0).NumStages).Dif.N > 0 Then

            'set up the pctN and info to iterate through all of the stages
            For i = 1 To _looks(0).NumStages Step 1

                'calculate the pctN for all of the information
                _meanType.PctN(i) = CDbl(_looks(i).Dif.N) / CDbl(_looks(_looks(0).NumStages).Dif.N) * 100.0#

                'update the sigma values so that they aren't zero
                SigmaVal1 = _meanType.Sigma1(i)
                ' A sigma of zero or less counts as 1, so the denominator is positive whenever
                ' either group has a size.
                If (SigmaVal1 <= 0.0#) Then SigmaVal1 = 1.0#
                SigmaVal2 = _meanType.Sigma2(i)
                If (SigmaVal2 <= 0.0#) Then SigmaVal2 = 1.0#

                'set up the numerator/denominator of the info
                _meanType.Info(i) = 0.0#
                ' Info = n1 * n2 / (n2 * s1^2 + n1 * s2^2), which is 1 / (s1^2 / n1 + s2^2 / n2).
                ' For example, 50 per group with sigma 1 gives 25; with both sizes zero the
                ' denominator is zero and Info stays 0.
                InfoNum = _looks(i).M1.N * _looks(i).M2.N
                InfoDenom = _looks(i).M2.N * SigmaVal1 * SigmaVal1 + _looks(i).M1.N * SigmaVal2 * SigmaVal2

                'calculate info if denominator > 0
                If InfoDenom > 0 Then
                    _meanType.Info(i) = CDbl(InfoNum) / CDbl(InfoDenom)
                Else
                    _meanType.Info(i) = 0.0#
                End If
            Next i
        Else
            For i = 1 To _looks(0).NumStages Step 1
                ' Without a final total the looks are spaced evenly. For example, 3 stages give
                ' 33.3, 66.7 and 100.
                _meanType.PctN(i) = CDbl(i) / CDbl(_looks(0).NumStages) * 100.0#
                _meanType.Info(i) = 0.0#
            Next i
        End If
    End Sub

    ''' <summary>
    '''   Calculates the Efficent Power Look Type
    '''   Calculates the informaion for the efficent power scenario
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ComputeStages()

        'Information Props
        Dim prevK As Double
        Dim MaxInfo As Double
        Dim MxInfLastStg As Double
        Dim InfJStg As Double
        Dim TotKTemp As Double
        'dummy variables to help with calculating the information values
        Dim info As Double
        Dim mxinfo As Double
        Dim i As Integer
        Dim stg As Integer
        Dim j As Integer

        'initialize a bunch of the arrays
        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For i = 1 To .NumStages
                'estimate the sample sizes at the time of each stage
                'N1
                .N1(i) = ComputeCumulativeBoundary(.N1(0), .InfoPropsActTime(i), _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)

                'N2
                .N2(i) = ComputeCumulativeBoundary(.N2(0), .InfoPropsActTime(i), _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)

                'calculate the information max value at each stage
                .InfoMaxVal(i) = ComputeCombinedEstimate(.Mean1Design, .Mean2Design, .N1(0), .N2(0), _alpha1, _alpha2, _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)
                .InfoVal(i) = ComputeCombinedEstimate(.Mean1Design, .Mean2Design, .N1(i), .N2(i), _alpha1, _alpha2, _stepSize, .InfoPropsActTime(i) * _timeScale, _iterationCount, _epsilon, _tolerance)

                'calculate the info act by dividing the correct stage number by the max info value associated with that stage number
                'checks to see if the max info val is zero first before dividing
                If (.InfoMaxVal(i) <> 0.0#) Then .InfoPropsAct(i) = .InfoVal(i) / .InfoMaxVal(i)
                ' For example, a proportion of 0.5 on a time scale of 24 gives a time of 12.
                .TimeVal(i) = .InfoPropsActTime(i) * _timeScale
            Next i

            'set the final max information equal to the last stage
            .InfoMaxVal(0) = .InfoMaxVal(.NumStages)
            'calculate k
            TotKTemp = _looks(0).N1(0) / _looks(0).N2(0)
        End With

        ' Each interim look j is rebuilt from stage values recorded up to j and projected after j,
        ' and only when j does not exceed the stopping stage.
        For j = 1 To _looks(0).NumStages - 1
            'initialize all of the temporary information variables
            With _looks(j)
                ' Only these arrays are reset; Sig1Stg, Sig2Stg, Sig1K and Sig2K keep the values
                ' they held before this loop.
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

                'go through all of the stages
                For stg = 1 To _looks(0).NumStages Step 1
                    'check the stopping stage
                    If (j <= _groupIndex) Then
                        'if the stage is less than j, copy the values
                        If (stg <= j) Then
                            .N1(stg) = _looks(stg).M1.N
                            .N2(stg) = _looks(stg).M2.N
                            .EventCount1(stg) = _looks(stg).M1.EventCount
                            .EventCount2(stg) = _looks(stg).M2.EventCount
                            .InfoVal(stg) = ComputeStageInfo(.Sig1Stg(stg), .Sig2Stg(stg), .EventCount1(stg), .EventCount2(stg))
                            .InfoMaxVal(stg) = _looks(0).InfoMaxVal(stg)
                            .TimeVal(stg) = _looks(0).TimeVal(stg)

                            'calculate the info act by dividing the correct stage number by the max info value associated with that stage number
                            .InfoPropsAct(stg) = .InfoVal(stg) / .InfoMaxVal(stg)
                            ' For example, a recorded time of 12 on a scale of 24 gives 0.5.
                            .InfoPropsActTime(stg) = _timePoints(stg) / _timeScale
                        Else

                            'if the remaining looks keep no proportions, adjust values above stage j
                            If (_meanType.RemainLookProps = 0) Then
                                'the time proportion of the J stage
                                prevK = _looks(j).InfoPropsActTime(j)
                                MaxInfo = 1.0#
                                'spread the remaining time proportions over the stages after stage j
                                MxInfLastStg = _looks(0).InfoPropsActTime(stg)
                                InfJStg = _looks(0).InfoPropsActTime(j)

                                ' Design time proportions between stage j and the end are mapped
                                ' onto the span left after the observed stage j. For example, with
                                ' observed 0.6, design stage j at 0.5 and design stage 0.75, the
                                ' result is 0.6 + 0.4 * 0.25 / 0.5 = 0.8, and a design value of 1
                                ' still maps to 1.
                                .InfoPropsActTime(stg) = prevK + (MaxInfo - prevK) * (MxInfLastStg - InfJStg) / (MaxInfo - InfJStg)
                            Else
                                .InfoPropsActTime(stg) = _looks(0).InfoPropsActTime(stg)
                                ' Design proportions are kept only while they rise; if one falls
                                ' below the previous stage's (for instance after an observed stage
                                ' j that ran late), it is rescaled like the branch above.
                                If (.InfoPropsActTime(stg) < .InfoPropsActTime(stg - 1)) Then
                                    'the time proportion of the J stage
                                    prevK = _looks(j).InfoPropsActTime(j)
                                    MaxInfo = 1.0#
                                    'spread the remaining time proportions over the stages after stage j
                                    MxInfLastStg = _looks(0).InfoPropsActTime(stg)
                                    InfJStg = _looks(0).InfoPropsActTime(j)
                                    .InfoPropsActTime(stg) = prevK + (MaxInfo - prevK) * (MxInfLastStg - InfJStg) / (MaxInfo - InfJStg)
                                End If
                            End If

                            'calculate the final information value
                            .InfoMaxVal(stg) = .InfoMaxVal(stg - 1)

                            'calculate a bunch of dummy variables to help estimate the final sample size and information
                            info = PlotFrameLayout.ComputeDiscountedRatio(.Sig1K(stg), _alpha1, _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)
                            mxinfo = PlotFrameLayout.ComputeDiscountedRatio(.Sig2K(stg), _alpha2, _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)

                            'now that we have the info values, calculate the sample sizes at each stage
                            .FinalN2(stg) = .InfoMaxVal(stg) * ((info / TotKTemp) + mxinfo)
                            .FinalN1(stg) = .FinalN2(stg) * TotKTemp

                            'update the actual values to include the most recently added sample
                            .N1(stg) = ComputeCumulativeBoundary(.FinalN1(stg), .InfoPropsActTime(stg), _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)

                            'check for accuracy in the sample size for the specific stage
                            If (.N1(stg) < .N1(stg - 1)) Then .N1(stg) = .N1(stg - 1)

                            'update the actual values to include the most recently added sample
                            .N2(stg) = ComputeCumulativeBoundary(.FinalN2(stg), .InfoPropsActTime(stg), _stepSize, _timeScale, _iterationCount, _epsilon, _tolerance)

                            'check for accuracy in the sample size for the specific stage
                            If (.N2(stg) < .N2(stg - 1)) Then .N2(stg) = .N2(stg - 1)

                            'with all of the indformation we now calculated, calculate the final information
                            .InfoVal(stg) = ComputeCombinedEstimate(.Sig1K(stg), .Sig2K(stg), .N1(stg), .N2(stg), _alpha1, _alpha2, _stepSize, .InfoPropsActTime(stg) * _timeScale, _iterationCount, _epsilon, _tolerance)

                            'calculate the info act by dividing the correct stage number by the max info value associated with that stage number
                            'the Program checks to see if the max info val is zero first, then divides
                            If (.InfoMaxVal(stg) <> 0.0#) Then .InfoPropsAct(stg) = .InfoVal(stg) / .InfoMaxVal(stg)
                            .TimeVal(stg) = .InfoPropsActTime(stg) * _timeScale
                            ' Stages after j carry this large negative value instead of a recorded
                            ' event count.
                            .EventCount1(stg) = -1.7E+308
                            .EventCount2(stg) = -1.7E+308
                        End If
                    End If
                Next stg
            End With
        Next j

        'initialize the new added arrays in the final stage
        With _looks(_looks(0).NumStages)
            ' The final look is filled only when the trial stops at the last stage; otherwise
            ' these arrays stay zero.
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

            'if the program stops at the final stage, copy the values of each stage
            If (_groupIndex = _looks(0).NumStages) Then
                For i = 1 To _looks(0).NumStages - 1 Step 1
                    .N1(i) = _looks(i).M1.N
                    .N2(i) = _looks(i).M2.N
                    .EventCount1(i) = _looks(i).M1.EventCount
                    .EventCount2(i) = _looks(i).M2.EventCount
                    ' Each earlier stage is taken from its own look, that is, the values as seen
                    ' when that stage was reached.
                    .InfoPropsAct(i) = _looks(i).InfoPropsAct(i)
                    .InfoPropsActTime(i) = _looks(i).InfoPropsActTime(i)
                    .TimeVal(i) = _looks(i).TimeVal(i)
                    .FinalN1(i) = _looks(i).FinalN1(i)
                    .FinalN2(i) = _looks(i).FinalN2(i)
                    .InfoVal(i) = _looks(i).InfoVal(i)
                    .InfoMaxVal(i) = _looks(i).InfoMaxVal(i)
                Next i

                'set the values of the final stage
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .EventCount1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.EventCount
                .EventCount2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.EventCount
                ' The last stage is the whole trial by definition, so its proportions are 1.
                .InfoPropsAct(_looks(0).NumStages) = 1
                .InfoPropsActTime(_looks(0).NumStages) = 1.0#
                .TimeVal(_looks(0).NumStages) = _timePoints(_looks(0).NumStages)
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = ComputeStageInfo(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .EventCount1(_looks(0).NumStages), .EventCount2(_looks(0).NumStages))
                ' InfoVal and InfoMaxVal are computed the same way, so their ratio at the last
                ' stage is 1.
                .InfoMaxVal(_looks(0).NumStages) = ComputeStageInfo(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .EventCount1(_looks(0).NumStages), .EventCount2(_looks(0).NumStages))
            End If
        End With
    End Sub

    ''' <summary>
    '''   Sets the number of stages to the number of stages in the final stage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFinalStages()

        Dim i As Integer

        'record the number of stages in the final stage
        RecordedStages = _groupIndex

        'iterate through all of the looks
        For i = 0 To LookCount
            ' The range includes look 0, so _looks must hold LookCount + 1 entries.
            _looks(i).NumStagesFinal = _groupIndex
        Next i
    End Sub

End Class
End Namespace
