Imports Reporting.GroupSequentialModule

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI


    ''' <summary>
    ''' Builds cumulative per-look sample sizes for both arms, then each look's percent of the final
    ''' total and its information value.
    ''' </summary>
    Private Sub ComputeStageInfo()

        Dim M1 As Double
        Dim M2 As Double
        Dim K As Double
        Dim DifVal As Double

        M1 = 0
        M2 = 0

        ' Stages are walked in order because M1 and M2 carry the running totals from one stage to
        ' the next, starting at zero.
        For n = 1 To _looks(0).NumStages
            With _looks(n)

                DifVal = _looks(0).N1In(n)
                K = _looks(0).N2In(n)

                ' A positive entered value is taken as the cumulative count and resets the running
                ' total. Otherwise that stage's increment is added. With increments of 30 and
                ' entries 0, 60, 0, the totals are 30, 60, 90.
                If .M1.N > 0 Then
                    M1 = .M1.N
                Else
                    M1 += DifVal
                End If
                If .M2.N > 0 Then
                    M2 = .M2.N
                Else
                    M2 += K
                End If
                .M1.N = M1
                .M2.N = M2
                .Dif.N = M1 + M2

            End With
        Next n

        'Information and Cumulative Information
        ReDim _groupMean.PctN(_looks(0).NumStages)
        ReDim _groupMean.Sigma1(_looks(0).NumStages)
        ReDim _groupMean.Sigma2(_looks(0).NumStages)
        ReDim _groupMean.Info(_looks(0).NumStages)
        ' The percentages divide by the last look's combined total, so a zero total falls back to
        ' evenly spaced looks.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then
            Dim n As Integer
            For n = 1 To _looks(0).NumStages

                ' With combined totals of 50, 100 and 200, the percentages are 25, 50 and 100.
                _groupMean.PctN(n) = (_looks(n).Dif.N / _looks(_looks(0).NumStages).Dif.N) * 100
                Dim sig1 As Double
                Dim sig2 As Double
                Dim num As Double
                Dim den As Double
                sig1 = _groupMean.Sigma1(n)
                ' A non-positive sigma counts as 1, so the denominator is positive whenever the
                ' counts are.
                If sig1 <= 0 Then sig1 = 1
                sig2 = _groupMean.Sigma2(n)
                If sig2 <= 0 Then sig2 = 1
                _groupMean.Info(n) = 0
                num = _looks(n).M1.N * _looks(n).M2.N
                den = _looks(n).M2.N * sig1 * sig1 + _looks(n).M1.N * sig2 * sig2
                ' Zero counts in both arms make the denominator zero, and information is then left at 0.
                If den > 0 Then
                    _groupMean.Info(n) = num / den
                Else
                    _groupMean.Info(n) = 0
                End If

            Next n
        Else
            For n = 1 To _looks(0).NumStages
                ' For 3 stages this gives 33.3, 66.7 and 100.
                _groupMean.PctN(n) = (n / _looks(0).NumStages) * 100
                _groupMean.Info(n) = 0
            Next n
        End If

    End Sub


    Private Sub ComputeInformation()
        'this routine calculates aspects of the stages
        'that need to be optimized. For stages greater than the
        'current stage a proportion of that stages sample size
        'is calculated and moved to info fraction

        'C     INFORMATION AT EACH STAGE

        Dim IPropD As Double
        Dim n As Integer
        Dim k As Integer

        'c   first: assume that all samples are used at last stage.
        'c   In this case, compute  information fractions as n/n_total.

        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For n = 1 To .NumStages
                ' The base plan scales the total by each fraction. A total of 200 at fraction 0.5
                ' gives 100.
                .N1(n) = .N1(0) * .InfoPropsAct(n)
                .N2(n) = .N2(0) * .InfoPropsAct(n)
                .InfoMaxVal(n) = IMax(_looks(0).Sig2K(n), .N1(0))
                .InfoVal(n) = .InfoPropsAct(n) * .InfoMaxVal(n)
            Next n

            ' Index 0 holds the maximum information of the final stage.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)


            IPropD = _looks(0).N2(0) / _looks(0).N1(0)         'c   N2:N1 ratio
        End With

        '------------Start with current stage and finish the subsequent stages
        For n = 1 To _looks(0).NumStages - 1
            With _looks(n)
                ReDim .InfoPropsAct(_looks(0).NumStages)       'c   Information fraction
                ReDim .InfoVal(_looks(0).NumStages)            'c   used to store intermediate stages as the stage is varied from current
                ReDim .InfoMaxVal(_looks(0).NumStages)          'c   to last stage.
                ReDim .N1(_looks(0).NumStages)                 'c   Array store final N1 and N2 values
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)

                For k = 1 To _looks(0).NumStages
                    ' Only looks up to _lastIndex are re-planned. Later looks keep the base plan.
                    If n <= _lastIndex Then
                        'c         current stage less than or equal to start of optimization
                        If k <= n Then
                            'c         sample sizes for 1 to current information fraction original
                            .N1(k) = _looks(k).M1.N
                            .N2(k) = _looks(k).M2.N
                            .InfoVal(k) = IMax(_looks(0).Sig2K(k), .N1(k))
                            .InfoMaxVal(k) = _looks(0).InfoMaxVal(k)
                            .FinalN1(k) = .InfoMaxVal(k) * _looks(0).Sig2K(k)
                            .InfoPropsAct(k) = .InfoVal(k) / .InfoMaxVal(k)
                        Else
                            'c         information fraction for latter stages constrained so
                            'c         that information fraction is no smaller than it is for
                            'c         the stage being optimized
                            If _groupMean.RemainLookProps = 0 Then
                                Dim Y0 As Double, Y1 As Double, X0 As Double, X1 As Double
                                ' Y0 is this row's fraction at stage n. It was written in the k =
                                ' n pass, so k must run upward.
                                Y0 = _looks(n).InfoPropsAct(n)
                                Y1 = 1
                                X0 = _looks(0).InfoPropsAct(k)
                                X1 = _looks(0).InfoPropsAct(n)
                                ' This maps the base fraction from [X1, 1] onto [Y0, 1]. With X1 =
                                ' 0.5 and Y0 = 0.6, a base of 0.75 gives 0.8 and 1 stays 1. A base
                                ' fraction of 1 at stage n makes the divisor zero.
                                .InfoPropsAct(k) = Y0 + (Y1 - Y0) * (X0 - X1) / (Y1 - X1)
                            Else
                                '-------First set to value of the base stage----------------------
                                .InfoPropsAct(k) = _looks(0).InfoPropsAct(k)
                                ' Base fractions are kept unless they would fall below the
                                ' previous stage. Only then is the interpolation used.
                                If .InfoPropsAct(k) < .InfoPropsAct(k - 1) Then
                                    Dim Y0 As Double, Y1 As Double, X0 As Double, X1 As Double
                                    Y0 = _looks(n).InfoPropsAct(n)
                                    Y1 = 1
                                    X0 = _looks(0).InfoPropsAct(k)
                                    X1 = _looks(0).InfoPropsAct(n)
                                    .InfoPropsAct(k) = Y0 + (Y1 - Y0) * (X0 - X1) / (Y1 - X1)
                                End If
                            End If


                            ' The maximum information from stage n is carried forward unchanged to
                            ' every later stage.
                            .InfoMaxVal(k) = .InfoMaxVal(k - 1)
                            .InfoVal(k) = .InfoMaxVal(k) * .InfoPropsAct(k)                 'c   information is Imax*I_f
                            .FinalN1(k) = .InfoMaxVal(k) * _looks(0).Sig2K(k)
                            .N1(k) = .FinalN1(k) * .InfoPropsAct(k)

                        End If
                    Else
                        'C     FOR LATER STAGES USE THE SAMPLE SIZES AT THE LAST STAGE UNMODIFIED
                        .N1(k) = _looks(0).N1(k)
                        ' The planned final N1 is the base plan's last-stage value.
                        .FinalN1(k) = _looks(0).N1(_looks(0).NumStages)
                        .InfoVal(k) = IMax(_looks(0).Sig2K(k), .N1(k))
                        .InfoMaxVal(k) = IMax(_looks(0).Sig2K(k), .FinalN1(k))
                        .InfoPropsAct(k) = _looks(0).InfoPropsAct(k)
                    End If
                Next k
            End With
        Next n

        Dim dupn As Integer
        dupn = _looks(0).NumStages
        With _looks(dupn)
            ReDim .InfoPropsAct(_looks(0).NumStages)       'c   Information fraction
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)
            ReDim .N1(_looks(0).NumStages)                 'c   Array store final N1 and N2 values
            ReDim .N2(_looks(0).NumStages)
            ReDim .FinalN1(_looks(0).NumStages)
            ReDim .FinalN2(_looks(0).NumStages)
            ReDim .N1In(_looks(0).NumStages)
            ReDim .N2In(_looks(0).NumStages)
            ' The last look is filled from the other looks only when re-planning reaches the final
            ' stage. It takes stage k from look k's own row.
            If _lastIndex = _looks(0).NumStages Then
                'c   use original sample sizes for duplicate set
                For k = 1 To _looks(0).NumStages - 1
                    .N1(k) = _looks(k).M1.N
                    .N2(k) = _looks(k).M2.N
                    .InfoPropsAct(k) = _looks(k).InfoPropsAct(k)
                    .FinalN1(k) = _looks(k).FinalN1(k)
                    .InfoVal(k) = _looks(k).InfoVal(k)
                    .InfoMaxVal(k) = _looks(k).InfoMaxVal(k)
                Next k

                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .InfoPropsAct(_looks(0).NumStages) = 1
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .InfoVal(_looks(0).NumStages) = IMax(_looks(0).Sig2K(0), .N1(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = IMax(_looks(0).Sig2K(0), .N1(_looks(0).NumStages))
            Else
                For k = 1 To _looks(0).NumStages
                    .N1(k) = _looks(0).N1(k)
                    .N2(k) = _looks(0).N2(k)
                    .FinalN1(k) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(k) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(k) = IMax(_looks(0).Sig2K(k), .N1(k))
                    .InfoMaxVal(k) = IMax(_looks(0).Sig2K(k), .FinalN1(k))
                    .InfoPropsAct(k) = _looks(0).InfoPropsAct(k)
                Next k
            End If
        End With


    End Sub

    Private Sub SetFinalStages()
        ' Every look, index 0 included, gets the same final stage count.
        ItemCount = _lastIndex
        Dim i As Integer

        For i = 0 To _lookCount
            _looks(i).NumStagesFinal = _lastIndex
        Next i

    End Sub


End Class
End Namespace
