' Builds per-look sample-size and information tables for a staged comparison of two means. The
' tables live in the shared _looks array and in _meanParams; in _looks, entry 0 holds the plan and
' entries 1 to NumStages hold one look each. ComputeStageStatistics turns per-stage inputs into
' cumulative totals and fills the percentage and information arrays. ComputeInformation reads
' those cumulative totals to rebuild each look's projected path: it uses observed values for looks
' up to CurrentIndex and planned proportions after it. ApplyFinalStages then records CurrentIndex
' as the final stage count.
Option Strict Off
Option Explicit On

Imports RENLEVO.Database
Imports RENLEVO.DataSpread
Imports System.Windows.Forms

Imports RENLEVO.Dialogs

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

    Private Sub ComputeStageStatistics()
        Dim I As Integer
        Dim STGE As Integer
        Dim Info As Double
        Dim Info0 As Double
        Dim N1IU, N2IU As Double
        Dim V, V0 As Double
        Dim Num, Den As Double

        'First calculate all pre-looks
        Info = 0
        Info0 = 0
        ' The running totals carry across stages, and a stage whose M1.N or M2.N is already
        ' positive replaces the total instead of adding to it. Later stages then add onto that
        ' replaced value; for example, N1In of 10, 10, 10 with stage 2 preset to 25 gives 10, 25,
        ' 35.
        For STGE = 1 To _looks(0).NumStages
            N1IU = _looks(0).N1In(STGE)
            N2IU = _looks(0).N2In(STGE)

            'We can only add N's if a maximum is not set!
            If _looks(STGE).M1.N > 0 Then
                Info = _looks(STGE).M1.N
            Else
                Info = Info + N1IU
            End If
            If _looks(STGE).M2.N > 0 Then
                Info0 = _looks(STGE).M2.N
            Else
                Info0 = Info0 + N2IU
            End If

            ' The write-back makes M1.N and M2.N cumulative, so running this method again on the
            ' same looks treats them as preset values and leaves them unchanged rather than adding
            ' again.
            _looks(STGE).M1.N = Info
            _looks(STGE).M2.N = Info0
            _looks(STGE).Dif.N = Info + Info0
        Next

        ' ReDim without Preserve discards earlier contents and zero-fills these arrays; the loops
        ' below never use index 0.
        ReDim _meanParams.PctN(_looks(0).NumStages)
        ReDim _meanParams.Sigma1(_looks(0).NumStages)
        ReDim _meanParams.Sigma2(_looks(0).NumStages)
        ReDim _meanParams.Info(_looks(0).NumStages)
        ' The final look's combined N is the denominator for the percentages; when it is zero, the
        ' Else branch spaces the looks evenly instead.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then
            For I = 1 To _looks(0).NumStages
                ' PctN is the cumulative share of the final total; for example, 50 of 200 gives
                ' 25.
                _meanParams.PctN(I) = (_looks(I).Dif.N / _looks(_looks(0).NumStages).Dif.N) * 100
                ' A sigma of zero or less is replaced by 1 before it enters the denominator.
                V = _meanParams.Sigma1(I)
                If V <= 0 Then V = 1
                V0 = _meanParams.Sigma2(I)
                If V0 <= 0 Then V0 = 1

                _meanParams.Info(I) = 0
                Num = _looks(I).M1.N * _looks(I).M2.N
                ' Num / Den equals 1/(V²/n1 + V0²/n2), the inverse variance of a difference of two
                ' means; with n1 = 20, n2 = 30 and both sigmas 1 it is 600/50 = 12.
                Den = (_looks(I).M2.N * V * V) + (_looks(I).M1.N * V0 * V0)
                If Den > 0 Then
                    _meanParams.Info(I) = Num / Den
                Else
                    _meanParams.Info(I) = 0
                End If
            Next

        Else
            For I = 1 To _looks(0).NumStages
                ' In VB the / operator divides in floating point, so with 4 stages look 1 gets 25
                ' rather than 0.
                _meanParams.PctN(I) = (I / _looks(0).NumStages) * 100
                _meanParams.Info(I) = 0
            Next
        End If
    End Sub

    Private Sub ComputeInformation()
        Dim STAGE, I As Integer
        Dim I0, J, K, K0 As Double

        '********************************************************
        'Information proportions for Stage 0 are constant.
        '********************************************************
        With _looks(0)
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)
            ' For the plan, each look's sample sizes are the totals N1(0) and N2(0) scaled by the
            ' planned proportion. Its achieved information is that same proportion of the maximum
            ' computed from the totals.
            For I = 1 To _looks(0).NumStages
                .N1(I) = .N1(0) * .InfoPropsAct(I)
                .N2(I) = .N2(0) * .InfoPropsAct(I)

                .InfoMaxVal(I) = InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), .N1(0), .N2(0))
                .InfoVal(I) = .InfoPropsAct(I) * .InfoMaxVal(I)
            Next
            ' InfoMaxVal(0) keeps the last look's maximum as the overall figure.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
        End With

        '********************************************************
        'Asymotic Information proportions.
        '********************************************************
        Dim RMeans As Double
        ' These are Doubles, so a zero N2(0) gives Infinity or NaN here rather than an exception.
        RMeans = _looks(0).N1(0) / _looks(0).N2(0)
        ' Each of looks 1 to NumStages-1 gets a full row of projections over every look. The inner
        ' loop must run in ascending order, because later columns read back .InfoPropsAct(STAGE)
        ' and .InfoMaxVal(I - 1) from the same row.
        For STAGE = 1 To _looks(0).NumStages - 1
            With _looks(STAGE)
                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)

                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)

                For I = 1 To _looks(0).NumStages
                    ' Simulate Lachin Algorithm.
                    ' If algorithm terminated at an earlier stage than STAGE
                    ' follow the same criteria as lower stage.
                    If STAGE <= CurrentIndex Then
                        'This is Lachin's algorithm. (All rates 1 or proportional).
                        'We can't stop the algorithm before we need to do a look.

                        If I <= STAGE Then
                            'These are the same as the parent stages
                            .N1(I) = _looks(I).M1.N
                            .N2(I) = _looks(I).M2.N
                            ' The observed cumulative N from ComputeStageStatistics gives the
                            ' achieved information, while the maximum stays the planned one, so
                            ' this proportion can differ from the plan.
                            .InfoVal(I) = InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), .N1(I), .N2(I))
                            .InfoMaxVal(I) = _looks(0).InfoMaxVal(I)
                            ' This solves 1/(s1²/n1 + s2²/n2) = InfoMaxVal for n2, with n1 =
                            ' RMeans·n2, giving n2 = InfoMaxVal·(s1²/RMeans + s2²). For example,
                            ' InfoMaxVal 12, both sigmas 1 and RMeans 1 give n2 = 24 and n1 = 24.
                            .FinalN2(I) = .InfoMaxVal(I) * ((_looks(0).Sig1K(I) ^ 2 / RMeans) + _looks(0).Sig2K(I) ^ 2)
                            .FinalN1(I) = .FinalN2(I) * RMeans
                            .InfoPropsAct(I) = .InfoVal(I) / .InfoMaxVal(I)
                        Else
                            ' The rule is if this look is not calculated then follow the rates.
                            ' Just because infoproportions certain does not mean that we stop.

                            If _meanParams.RemainLookProps = 0 Then
                                I0 = _looks(STAGE).InfoPropsAct(STAGE)
                                J = 1
                                K = _looks(0).InfoPropsAct(I)
                                K0 = _looks(0).InfoPropsAct(STAGE)
                                ' Rescales the remaining planned proportions from the planned
                                ' range K0..1 onto the observed range I0..1, so the path still
                                ' ends at 1. For example, I0 = 0.4, K0 = 0.5 and K = 0.75 give 0.4
                                ' + 0.6·0.25/0.5 = 0.7.
                                .InfoPropsAct(I) = I0 + (J - I0) * (K - K0) / (J - K0)
                            Else
                                .InfoPropsAct(I) = _looks(0).InfoPropsAct(I)
                                ' Each planned proportion is kept unless it would fall below the
                                ' previous look's value; only then is the rescaling used for that
                                ' look.
                                If .InfoPropsAct(I) < .InfoPropsAct(I - 1) Then
                                    I0 = _looks(STAGE).InfoPropsAct(STAGE)
                                    J = 1
                                    K = _looks(0).InfoPropsAct(I)
                                    K0 = _looks(0).InfoPropsAct(STAGE)
                                    .InfoPropsAct(I) = I0 + (J - I0) * (K - K0) / (J - K0)
                                End If
                            End If
                            ' Maximum information is carried forward from the previous look, so
                            ' every later column in this row shares the value set at look STAGE.
                            .InfoMaxVal(I) = .InfoMaxVal(I - 1)
                            .InfoVal(I) = .InfoMaxVal(I) * .InfoPropsAct(I)
                            .FinalN2(I) = .InfoMaxVal(I) * ((_looks(0).Sig1K(I) ^ 2 / RMeans) + _looks(0).Sig2K(I) ^ 2)
                            .FinalN1(I) = .FinalN2(I) * RMeans
                            ' The projected N is the final N scaled by the proportion, which keeps
                            ' the group sizes in the ratio RMeans.
                            .N1(I) = .FinalN1(I) * .InfoPropsAct(I)
                            .N2(I) = .FinalN2(I) * .InfoPropsAct(I)
                        End If
                    Else
                        ' Just follow the rates that were indicated for the final stage.
                        .N1(I) = _looks(0).N1(I)
                        .N2(I) = _looks(0).N2(I)
                        .FinalN1(I) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(I) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(I) = InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), .N1(I), .N2(I))
                        .InfoMaxVal(I) = InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), .FinalN1(I), .FinalN2(I))
                        .InfoPropsAct(I) = _looks(0).InfoPropsAct(I)
                    End If
                Next
            End With

        Next 'STAGE

        'Last look is special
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

            ' When the last look is the current one, each earlier column copies that look's own
            ' diagonal entry (row I, column I). The final row therefore records the values held at
            ' each look.
            If CurrentIndex = _looks(0).NumStages Then
                'We should use the same values if we got here.
                For I = 1 To _looks(0).NumStages - 1
                    .N1(I) = _looks(I).M1.N
                    .N2(I) = _looks(I).M2.N
                    .InfoPropsAct(I) = _looks(I).InfoPropsAct(I)
                    .FinalN1(I) = _looks(I).FinalN1(I)
                    .FinalN2(I) = _looks(I).FinalN2(I)
                    .InfoVal(I) = _looks(I).InfoVal(I)
                    .InfoMaxVal(I) = _looks(I).InfoMaxVal(I)
                Next
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoPropsAct(_looks(0).NumStages) = 1
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N

                ' The achieved and maximum information come from the same call, using the overall
                ' sigmas at index 0 and the observed final N. They are therefore equal and match
                ' the proportion of 1 set above.
                .InfoVal(_looks(0).NumStages) = InfoMaxVal(_looks(0).Sig1K(0), _looks(0).Sig2K(0), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = InfoMaxVal(_looks(0).Sig1K(0), _looks(0).Sig2K(0), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
            Else
                ' Otherwise the last row is the plan copied from look 0, computed the same way as
                ' the looks after CurrentIndex above.
                For I = 1 To _looks(0).NumStages
                    .N1(I) = _looks(0).N1(I)
                    .N2(I) = _looks(0).N2(I)
                    .FinalN1(I) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(I) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(I) = InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), .N1(I), .N2(I))
                    .InfoMaxVal(I) = InfoMaxVal(_looks(0).Sig1K(I), _looks(0).Sig2K(I), .FinalN1(I), .FinalN2(I))
                    .InfoPropsAct(I) = _looks(0).InfoPropsAct(I)
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Records CurrentIndex both in _currentStage2 and as NumStagesFinal on looks 0 through
    ''' GroupCount.
    ''' </summary>
    Private Sub ApplyFinalStages()
        Dim STAGE As Integer

        'Results 1.
        _currentStage2 = CurrentIndex
        For STAGE = 0 To GroupCount
            _looks(STAGE).NumStagesFinal = CurrentIndex
        Next

    End Sub

End Class
End Namespace
