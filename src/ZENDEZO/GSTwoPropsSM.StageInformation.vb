' Turns per-stage totals and information proportions into the cumulative totals, information
' levels and projected final totals stored on each look. ComputeStageProportions builds running
' totals on each look and a percentage and information summary on _meanType. ComputeInformation
' then reads those running totals from _looks(Index).M1.N and M2.N, so it depends on them being
' filled first. Look 0 holds the plan, looks 1 to NumStages-1 each get arrays that mix observed
' and projected stages, and the last look is filled separately. SetFinalStageCount pushes
' _finalStage onto every look.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

    ''' <summary>
    ''' Builds running totals of N1 and N2 across stages, then derives each stage's percentage of
    ''' the final combined total and an information value equal to 1/(s1²/n1 + s2²/n2).
    ''' </summary>
    Private Sub ComputeStageProportions()
        'This subroutine computes the total information at each stage for each parameter point
        'Just use the stagewise total N1, N2 and Sig1 Sig 2.

        Dim PrevN1 As Double = 0.0#
        Dim PrevN2 As Double = 0.0#
        Dim tN1 As Double
        For t As Integer = 1 To _looks(0).NumStages
            tN1 = _looks(0).N1In(t)
            Dim tN2 As Double = _looks(0).N2In(t)

            ' A positive value already on the look wins and resets the running total, so later
            ' stages accumulate from it; otherwise the planned increment N1In(t) is added.
            ' Example: N1In of 30 per stage, with stage 2 already holding 70, gives 30, 70, 100.
            If _looks(t).M1.N > 0 Then
                PrevN1 = _looks(t).M1.N
            Else
                PrevN1 += tN1
            End If
            If _looks(t).M2.N > 0 Then
                PrevN2 = _looks(t).M2.N
            Else
                PrevN2 += tN2
            End If
            _looks(t).M1.N = PrevN1
            _looks(t).M2.N = PrevN2

            _looks(t).Dif.N = (PrevN1 + PrevN2)
        Next

        ' ReDim without Preserve clears these arrays to zero, sized 0 to NumStages with index 0
        ' unused here.
        ReDim _meanType.PctN(_looks(0).NumStages)
        ReDim _meanType.Sigma1(_looks(0).NumStages)
        ReDim _meanType.Sigma2(_looks(0).NumStages)
        ReDim _meanType.Info(_looks(0).NumStages)
        ' Percentages are computed only when the last look's combined total is positive; otherwise
        ' stages are spread evenly.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then
            For StageIndex As Integer = 1 To _looks(0).NumStages
                ' Example: combined totals of 40 and then 100 give 40 and 100 percent.
                _meanType.PctN(StageIndex) = _looks(StageIndex).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100.0#
                Dim SigMax1 As Double = _meanType.Sigma1(StageIndex)
                ' A nonpositive sigma falls back to 1, which keeps the denominator below positive.
                If SigMax1 <= 0.0# Then SigMax1 = 1.0#
                Dim SigMax2 As Double = _meanType.Sigma2(StageIndex)
                If SigMax2 <= 0.0# Then SigMax2 = 1.0#
                _meanType.Info(StageIndex) = 0.0#
                ' Info is n1·n2/(n2·s1² + n1·s2²), which equals 1/(s1²/n1 + s2²/n2); with n1 = n2
                ' = 50 and both sigmas 1 this gives 2500/100 = 25.
                Dim infT1 As Double = _looks(StageIndex).M1.N * _looks(StageIndex).M2.N
                Dim infT2 As Double = _looks(StageIndex).M2.N * SigMax1 * SigMax1 + _looks(StageIndex).M1.N * SigMax2 * SigMax2
                If infT2 > 0.0# Then
                    _meanType.Info(StageIndex) = infT1 / infT2
                Else
                    _meanType.Info(StageIndex) = 0.0#
                End If
            Next
        Else
            For StageIndex As Integer = 1 To _looks(0).NumStages
                ' Example: stage 2 of 4 gets 50 percent.
                _meanType.PctN(StageIndex) = CDbl(StageIndex) / CDbl(_looks(0).NumStages) * 100.0#
                _meanType.Info(StageIndex) = 0.0#
            Next
        End If

    End Sub

    ''' <summary>
    ''' Derives, for each look, stagewise N1/N2, information, maximum information and projected
    ''' final totals, using observed values for completed stages and the plan on look 0 for the
    ''' rest.
    ''' </summary>
    Private Sub ComputeInformation()
        'Use the info or props info, convert to stagewise N1 and N2
        With _looks(0)
            ' Look 0 is the plan: each stage gets N1(0) and N2(0) scaled by its planned
            ' proportion, plus a maximum information computed at the full planned totals, so each
            ' planned InfoVal is that proportion of the maximum.
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For Index As Integer = 1 To .NumStages
                .N1(Index) = .N1(0) * .InfoPropsAct(Index)
                .N2(Index) = .N2(0) * .InfoPropsAct(Index)
                .InfoMaxVal(Index) = RENLEVO.CalcInfoVal(_looks(0).Sig1K(Index), _looks(0).Sig2K(Index), .N1(0), .N2(0), _meanType.VarEstType)

                .InfoVal(Index) = .InfoPropsAct(Index) * .InfoMaxVal(Index)
            Next
            ' Slot 0 keeps the last stage's maximum.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
        End With

        ' r is the planned N1-to-N2 ratio, used to split projected final totals.
        Dim r As Double = _looks(0).N1(0) / _looks(0).N2(0)

        For StageIndex As Integer = 1 To _looks(0).NumStages - 1
            With _looks(StageIndex)
                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)

                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)
                For Index As Integer = 1 To _looks(0).NumStages
                    ' Looks up to _finalStage mix observed past stages with projected future ones;
                    ' looks past it copy the plan.
                    If StageIndex <= _finalStage Then
                        If Index <= StageIndex Then
                            .N1(Index) = _looks(Index).M1.N
                            .N2(Index) = _looks(Index).M2.N
                            .InfoVal(Index) = RENLEVO.CalcInfoVal(.Sig1Stg(Index), .Sig2Stg(Index), .N1(Index), .N2(Index), _meanType.VarEstType)

                            .InfoMaxVal(Index) = _looks(0).InfoMaxVal(Index)

                            ' This solves I = 1/(p1(1-p1)/n1 + p2(1-p2)/n2) for n1 with n1 = r·n2,
                            ' taking Sig1K and Sig2K as p1 and p2. Example: I = 100, both p = 0.5
                            ' and r = 1 give 100·0.5 = 50, and FinalN2 = 50.
                            .FinalN1(Index) = .InfoMaxVal(Index) * (.Sig1K(Index) * (1.0# - .Sig1K(Index)) + .Sig2K(Index) * (1.0# - .Sig2K(Index)) * r)
                            .FinalN2(Index) = .FinalN1(Index) / r
                            ' Observed proportion of the planned maximum information at this
                            ' stage.
                            .InfoPropsAct(Index) = .InfoVal(Index) / .InfoMaxVal(Index)
                        Else
                            ' Remaining stages are interpolated linearly from the observed
                            ' proportion at this look up to 1 at planned proportion 1. Example:
                            ' observed 0.6 at planned 0.5, with planned 0.75 next, gives 0.6 +
                            ' 0.4·0.25/0.5 = 0.8.
                            If _meanType.RemainLookProps = 0 Then
                                Dim Pi1 As Double = _looks(StageIndex).InfoPropsAct(StageIndex)
                                Dim Pi2 As Double = 1.0#
                                Dim Time1 As Double = _looks(0).InfoPropsAct(Index)
                                Dim Time0 As Double = _looks(0).InfoPropsAct(StageIndex)
                                .InfoPropsAct(Index) = Pi1 + (Pi2 - Pi1) * (Time1 - Time0) / (Pi2 - Time0)
                            Else
                                ' Otherwise the planned proportion is kept unless it would fall
                                ' below the previous stage's value; that value is already set in
                                ' this pass because Index-1 is at least StageIndex. Only then is
                                ' the same interpolation used.
                                .InfoPropsAct(Index) = _looks(0).InfoPropsAct(Index)
                                If .InfoPropsAct(Index) < .InfoPropsAct(Index - 1) Then
                                    Dim Pi1 As Double = _looks(StageIndex).InfoPropsAct(StageIndex)
                                    Dim Pi2 As Double = 1.0#
                                    Dim Time1 As Double = _looks(0).InfoPropsAct(Index)
                                    Dim Time0 As Double = _looks(0).InfoPropsAct(StageIndex)
                                    .InfoPropsAct(Index) = Pi1 + (Pi2 - Pi1) * (Time1 - Time0) / (Pi2 - Time0)
                                End If
                            End If
                            ' Maximum information carries forward from the previous stage, so all
                            ' future stages share the value set at this look; N1/N2 follow as the
                            ' projected final totals scaled by the proportion.
                            .InfoMaxVal(Index) = .InfoMaxVal(Index - 1)
                            .InfoVal(Index) = .InfoMaxVal(Index) * .InfoPropsAct(Index)
                            .FinalN1(Index) = .InfoMaxVal(Index) * (.Sig1K(Index) * (1.0# - .Sig1K(Index)) + .Sig2K(Index) * (1.0# - .Sig2K(Index)) * r)
                            .FinalN2(Index) = .FinalN1(Index) / r
                            .N1(Index) = .FinalN1(Index) * .InfoPropsAct(Index)
                            .N2(Index) = .FinalN2(Index) * .InfoPropsAct(Index)
                        End If
                    Else
                        ' Past the final stage the plan's N1/N2 are used, with final totals taken
                        ' from the plan's last stage and information recomputed from Sig1Stg and
                        ' Sig1K.
                        .N1(Index) = _looks(0).N1(Index)
                        .N2(Index) = _looks(0).N2(Index)
                        .FinalN1(Index) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(Index) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(Index) = RENLEVO.CalcInfoVal(.Sig1Stg(Index), .Sig2Stg(Index), .N1(Index), .N2(Index), _meanType.VarEstType)

                        .InfoMaxVal(Index) = RENLEVO.CalcInfoVal(.Sig1K(Index), .Sig2K(Index), .FinalN1(Index), .FinalN2(Index), _meanType.VarEstType)
                        .InfoPropsAct(Index) = _looks(0).InfoPropsAct(Index)
                    End If
                Next

            End With
        Next

        ' The last look is filled separately because the loop above stops at NumStages-1.
        With _looks(_looks(0).NumStages)
            'Final stage
            ReDim .InfoPropsAct(_looks(0).NumStages)
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)
            ReDim .N1(_looks(0).NumStages)
            ReDim .N2(_looks(0).NumStages)

            ReDim .FinalN1(_looks(0).NumStages)
            ReDim .FinalN2(_looks(0).NumStages)
            ReDim .N1In(_looks(0).NumStages)
            ReDim .N2In(_looks(0).NumStages)

            ' When the design ran to the last stage, each earlier stage copies the diagonal entry
            ' of the look that observed it, so this row records what was known at each look.
            If _finalStage = _looks(0).NumStages Then
                For Index As Integer = 1 To _looks(0).NumStages - 1
                    .N1(Index) = _looks(Index).M1.N
                    .N2(Index) = _looks(Index).M2.N
                    .InfoPropsAct(Index) = _looks(Index).InfoPropsAct(Index)
                    .FinalN1(Index) = _looks(Index).FinalN1(Index)
                    .FinalN2(Index) = _looks(Index).FinalN2(Index)
                    .InfoVal(Index) = _looks(Index).InfoVal(Index)
                    .InfoMaxVal(Index) = _looks(Index).InfoMaxVal(Index)
                Next
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                ' At the last stage the observed totals are final, so the proportion is 1, and
                ' InfoVal and InfoMaxVal are both computed from Sig1Stg at the observed totals.
                .InfoPropsAct(_looks(0).NumStages) = 1.0#
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N

                .InfoVal(_looks(0).NumStages) = RENLEVO.CalcInfoVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages), _meanType.VarEstType)

                .InfoMaxVal(_looks(0).NumStages) = RENLEVO.CalcInfoVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages), _meanType.VarEstType)
            Else
                ' Otherwise the last look mirrors the plan, as looks past _finalStage do.
                For Index As Integer = 1 To _looks(0).NumStages
                    .N1(Index) = _looks(0).N1(Index)
                    .N2(Index) = _looks(0).N2(Index)
                    .FinalN1(Index) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(Index) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(Index) = RENLEVO.CalcInfoVal(.Sig1Stg(Index), .Sig2Stg(Index), .N1(Index), .N2(Index), _meanType.VarEstType)
                    .InfoMaxVal(Index) = RENLEVO.CalcInfoVal(.Sig1K(Index), .Sig2K(Index), .FinalN1(Index), .FinalN2(Index), _meanType.VarEstType)

                    .InfoPropsAct(Index) = _looks(0).InfoPropsAct(Index)
                Next
            End If

        End With

    End Sub

    ''' <summary>
    ''' Copies _finalStage to the axis tick count and to NumStagesFinal on every look from 0 to
    ''' StageCount, look 0 included.
    ''' </summary>
    Private Sub SetFinalStageCount()
        AxisTickCount = _finalStage
        For Cnt2 As Integer = 0 To StageCount
            _looks(Cnt2).NumStagesFinal = _finalStage
        Next
    End Sub

End Class
End Namespace
