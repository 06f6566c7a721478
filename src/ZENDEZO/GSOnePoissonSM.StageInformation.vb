Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    Private Sub ComputeSummary()

        ' This subroutine finds the expected number of events at each stage.
        '   See Technical Report PB-110 Variable Substage Analysis pg 3.

        ' observed events
        Dim N2IK, N1IK, N1I1KP, N1I2JP2 As Double
        Dim Sq1, Sq2 As Double
        Dim K, KP, IP As Integer
        Dim InfoN1, InfoN2 As Double       ' used to determine expected info

        InfoN1 = 0                  ' These were part of hierarchial poisson rates
        InfoN2 = 0                  ' They were just included here to carry them forward
        ' to the statistical power section.

        For KP = 1 To _lookTypes(0).NumStages
            ' Much of this section of code resembles what is done
            ' in the substage section of sample size.
            ' difference is here we are driving from the fact that we had a real
            ' trial and have a known number of events at each stage that we do not
            ' want to alter.

            N1I1KP = _lookTypes(0).N1In(KP)
            N1I2JP2 = _lookTypes(0).N2In(KP)

            ' cumulate the number of events at the last stage
            ' so we have a total for each allocation group
            If _lookTypes(KP).M1.N > 0 Then
                InfoN1 = _lookTypes(KP).M1.N
            Else
                InfoN1 = InfoN1 + N1I1KP
            End If

            If _lookTypes(KP).M2.N > 0 Then
                InfoN2 = _lookTypes(KP).M2.N
            Else
                InfoN2 = InfoN2 + N1I2JP2
            End If

            _lookTypes(KP).M1.N = InfoN1
            _lookTypes(KP).M2.N = InfoN2
            _lookTypes(KP).Dif.N = InfoN1 + InfoN2

        Next KP


        '  Recall that M1E, M2E are the total number of events in group 1 and group 2
        '  In the review up until this point, we have established that with respect
        '  to I, J, JP, K, KP, IP we have the counts in each bin.  Now we need to
        '  find of the maximum number of events in each substage what percent will
        '  occur in the relative bin.

        ReDim _meanType.PctN(_lookTypes(0).NumStages)
        ReDim _meanType.Sigma1(_lookTypes(0).NumStages)
        ReDim _meanType.Sigma2(_lookTypes(0).NumStages)

        '  First make sure that we will have some info actually at the last
        '  scheduled stage.  We can not optimize for future stages without
        '  first determining if we will have IP percent of the info.
        '  This was determined when we solved for info at the end of the stages.

        ReDim _meanType.Info(_lookTypes(0).NumStages)
        ' The percentages divide by the final look's total, so they need a positive final total.
        If _lookTypes(_lookTypes(0).NumStages).Dif.N > 0 Then

            For IP = 1 To _lookTypes(0).NumStages
                '  This is just a value to determine what percent of the look we
                '  will have at each stage.  These are now based on max possible
                '  numbers of events for each I, J, JP, K, KP, IP stage
                _meanType.PctN(IP) = _lookTypes(IP).Dif.N / _lookTypes(_lookTypes(0).NumStages).Dif.N * 100

                Sq1 = _meanType.Sigma1(IP)
                ' A non-positive sigma is replaced by 1 so the variance terms stay positive.
                If Sq1 <= 0 Then Sq1 = 1
                Sq2 = _meanType.Sigma2(IP)
                If Sq2 <= 0 Then Sq2 = 1

                _meanType.Info(IP) = 0
                N1IK = _lookTypes(IP).M1.N * _lookTypes(IP).M2.N
                N2IK = _lookTypes(IP).M2.N * Sq1 * Sq1 + _lookTypes(IP).M1.N * Sq2 * Sq2
                ' This guards against a zero denominator and leaves the information at zero.
                If N2IK > 0 Then
                    _meanType.Info(IP) = N1IK / N2IK
                Else
                    _meanType.Info(IP) = 0
                End If
            Next IP
        Else  ' number at last stage is not greater than 0
            ' Without a final total the looks are spaced evenly, e.g. four stages give 25, 50, 75
            ' and 100.
            For K = 1 To _lookTypes(0).NumStages
                _meanType.PctN(K) = K / _lookTypes(0).NumStages * 100
                _meanType.Info(K) = 0
            Next K
        End If


    End Sub

    Private Sub ComputeInformation()

        '  This routine is similar to the substage logic.
        Dim K, KP As Integer
        Dim N1I1KP, RatioN2N1 As Double
        Dim N1I1K, N1I2K, N1I2J As Double

        With _lookTypes(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For K = 1 To .NumStages

                ' The planned counts at each stage are the final counts scaled by the planned
                ' information proportion, e.g. 200 and 0.5 give 100. N1, N2 and InfoPropsAct of
                ' look 0 are not resized here and must already hold NumStages + 1 entries.
                .N1(K) = .N1(0) * .InfoPropsAct(K)
                .N2(K) = .N2(0) * .InfoPropsAct(K)
                .InfoMaxVal(K) = SS(_lookTypes(0).Sig2K(K), .N1(0))
                .InfoVal(K) = .InfoPropsAct(K) * .InfoMaxVal(K)
            Next K
            ' Index 0 holds the maximum information of the last stage.
            .InfoMaxVal(0) = .InfoMaxVal(_lookTypes(0).NumStages)
        End With

        RatioN2N1 = _lookTypes(0).N2(0) / _lookTypes(0).N1(0)

        '  this then is the starting point for the loop.  From the success of
        '  the last substage perspective we have the expected N1.  Anything
        '  beyond the last success we want to maintain fixed
        For KP = 1 To _lookTypes(0).NumStages - 1
            With _lookTypes(KP)
                ReDim .InfoPropsAct(_lookTypes(0).NumStages)
                ReDim .InfoVal(_lookTypes(0).NumStages)
                ReDim .InfoMaxVal(_lookTypes(0).NumStages)
                ReDim .N1(_lookTypes(0).NumStages)
                ReDim .N2(_lookTypes(0).NumStages)
                ReDim .FinalN1(_lookTypes(0).NumStages)
                ReDim .FinalN2(_lookTypes(0).NumStages)

                ReDim .N1In(_lookTypes(0).NumStages)
                ReDim .N2In(_lookTypes(0).NumStages)

                For K = 1 To _lookTypes(0).NumStages
                    ' Looks up to the current stage are locked. Their stages up to KP take the
                    ' observed counts, and later stages are recomputed from them.
                    If KP <= _currentStage Then
                        ' locked stages will not be changed
                        '
                        If K <= KP Then
                            '  Here the Locked stages are just preserved, except for N1
                            '  Prior to obtaining information we want some maximum
                            '  on the information at each stage.
                            '  To do this just get NE for the maximum N1 set
                            '  Which would be the sample size from the look chosen
                            '  and the standard deviation from _lookTypes(0)

                            '  N1(K) values hold the maximum size they will be allowed at each stage
                            .N1(K) = _lookTypes(K).M1.N
                            .N2(K) = _lookTypes(K).M2.N
                            .InfoVal(K) = SS(_lookTypes(0).Sig2K(K), .N1(K))
                            .InfoMaxVal(K) = _lookTypes(0).InfoMaxVal(K)
                            .FinalN1(K) = .InfoMaxVal(K) * _lookTypes(0).Sig2K(K)
                            ' This is the observed information as a share of the planned maximum
                            ' at this stage.
                            .InfoPropsAct(K) = .InfoVal(K) / .InfoMaxVal(K)
                        Else
                            ' We have some fixed values as Kp can
                            ' be at the last stage or anywhere in between.
                            '
                            If _meanType.RemainLookProps = 0 Then
                                '  J is the stage with KP*IP percent of the information
                                N1I1K = _lookTypes(KP).InfoPropsAct(KP)
                                N1I2K = 1
                                N1I2J = _lookTypes(0).InfoPropsAct(K)
                                N1I1KP = _lookTypes(0).InfoPropsAct(KP)
                                ' The planned proportions are rescaled so the planned value at KP
                                ' maps to the observed one and the final stage still maps to 1.
                                ' For example, observed 0.4 with planned 0.5 at KP and 0.75 at K
                                ' gives 0.4 + 0.6 * 0.25 / 0.5 = 0.7. The planned proportion at KP
                                ' must be below 1, or the denominator is zero.
                                .InfoPropsAct(K) = N1I1K + (N1I2K - N1I1K) * (N1I2J - N1I1KP) / (N1I2K - N1I1KP)
                            Else
                                .InfoPropsAct(K) = _lookTypes(0).InfoPropsAct(K)
                                ' The planned proportion is kept unless it would fall below the
                                ' previous stage's value, so proportions never decrease across
                                ' stages.
                                If .InfoPropsAct(K) < .InfoPropsAct(K - 1) Then
                                    '  This will give a smooth transition of starting
                                    '  point last success to last stage J to k
                                    N1I1K = _lookTypes(KP).InfoPropsAct(KP)
                                    N1I2K = 1
                                    N1I2J = _lookTypes(0).InfoPropsAct(K)
                                    N1I1KP = _lookTypes(0).InfoPropsAct(KP)
                                    .InfoPropsAct(K) = N1I1K + (N1I2K - N1I1K) * (N1I2J - N1I1KP) / (N1I2K - N1I1KP)
                                End If
                            End If

                            ' The maximum information is carried forward from the previous stage,
                            ' so every stage after KP uses the maximum held at stage KP.
                            .InfoMaxVal(K) = .InfoMaxVal(K - 1)
                            .InfoVal(K) = .InfoMaxVal(K) * .InfoPropsAct(K)
                            ' if it needs to move to the winning stage then it
                            ' will be increased by an increased max val

                            .FinalN1(K) = .InfoMaxVal(K) * _lookTypes(0).Sig2K(K)
                            .N1(K) = .FinalN1(K) * .InfoPropsAct(K)

                        End If


                    Else
                        '  instead of 0 through NumStages true sizes we have 1 through
                        '  maximum.  This is only because instead of having NumStage or
                        '  NumStage +1 stages we have NumStages.
                        .N1(K) = _lookTypes(0).N1(K)
                        .FinalN1(K) = _lookTypes(0).N1(_lookTypes(0).NumStages)
                        .InfoVal(K) = SS(_lookTypes(0).Sig2K(K), .N1(K))
                        .InfoMaxVal(K) = SS(_lookTypes(0).Sig2K(K), .FinalN1(K))
                        .InfoPropsAct(K) = _lookTypes(0).InfoPropsAct(K)
                    End If
                Next K
            End With
        Next KP

        ' The last look is rebuilt here because the loop above stops at NumStages - 1. ReDim
        ' clears all its arrays first.
        With _lookTypes(_lookTypes(0).NumStages)
            ReDim .InfoPropsAct(_lookTypes(0).NumStages)
            ReDim .InfoVal(_lookTypes(0).NumStages)
            ReDim .InfoMaxVal(_lookTypes(0).NumStages)
            ReDim .N1(_lookTypes(0).NumStages)
            ReDim .N2(_lookTypes(0).NumStages)
            ReDim .FinalN1(_lookTypes(0).NumStages)
            ReDim .FinalN2(_lookTypes(0).NumStages)

            ReDim .N1In(_lookTypes(0).NumStages)
            ReDim .N2In(_lookTypes(0).NumStages)

            ' if it was the last stage that was being changed then
            'must add it.
            If _currentStage = _lookTypes(0).NumStages Then
                For K = 1 To _lookTypes(0).NumStages - 1

                    .N1(K) = _lookTypes(K).M1.N
                    .N2(K) = _lookTypes(K).M2.N
                    .InfoPropsAct(K) = _lookTypes(K).InfoPropsAct(K)
                    .FinalN1(K) = _lookTypes(K).FinalN1(K)
                    .InfoVal(K) = _lookTypes(K).InfoVal(K)
                    .InfoMaxVal(K) = _lookTypes(K).InfoMaxVal(K)
                Next K
                .N1(_lookTypes(0).NumStages) = _lookTypes(_lookTypes(0).NumStages).M1.N
                .InfoPropsAct(_lookTypes(0).NumStages) = 1
                .FinalN1(_lookTypes(0).NumStages) = _lookTypes(_lookTypes(0).NumStages).M1.N
                .InfoVal(_lookTypes(0).NumStages) = SS(_lookTypes(0).Sig2K(0), .N1(_lookTypes(0).NumStages))
                .InfoMaxVal(_lookTypes(0).NumStages) = SS(_lookTypes(0).Sig2K(0), .N1(_lookTypes(0).NumStages))
            Else
                For K = 1 To _lookTypes(0).NumStages
                    .N1(K) = _lookTypes(0).N1(K)
                    .N2(K) = _lookTypes(0).N2(K)
                    .FinalN1(K) = _lookTypes(0).N1(_lookTypes(0).NumStages)
                    .FinalN2(K) = _lookTypes(0).N2(_lookTypes(0).NumStages)
                    .InfoVal(K) = SS(_lookTypes(0).Sig2K(K), .N1(K))
                    .InfoMaxVal(K) = SS(_lookTypes(0).Sig2K(K), .FinalN1(K))
                    .InfoPropsAct(K) = _lookTypes(0).InfoPropsAct(K)
                Next K

            End If
        End With

    End Sub

    Private Sub SetFinalStages()
        _columnIndex = _currentStage

        Dim K As Integer
        ' Index 0 and every look up to LookCount get the same final stage count, so _lookTypes
        ' must hold LookCount + 1 entries.
        For K = 0 To LookCount
            _lookTypes(K).NumStagesFinal = _currentStage
        Next K

    End Sub

End Class
End Namespace
