' Turns a two-group means design into information levels, sample sizes and degrees of freedom for
' every stage and every look of a group sequential plan. The design look _looks(0) is filled first
' from planned totals and planned information proportions. Each later look then mixes observed
' counts for stages already done with projected values for stages still to come. A separate step
' pins the number of final stages to the count of completed looks. ComputeInformationLevels
' expects _looks(0) to hold N1(0), N2(0), InfoPropsAct, Sig1K and Sig2K, and every look to hold
' Sig1Stg, Sig2Stg and, where completed, M1 and M2.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

#Region " Class Level Declarations "

    'Sample Size Array

#End Region


#Region " Calculate Sample Size "

    ''' <summary>
    ''' Works in three passes inside one With block on _looks(0): the plan, then looks 1 to
    ''' NumStages-1, then the last look. Each look keeps its own per-stage arrays indexed 0 to
    ''' NumStages, and index 0 is not filled for the later looks.
    ''' </summary>
    Private Sub ComputeInformationLevels()

        Dim Den As Double        'Denominator
        Dim Num As Double        'Numerator
        Dim N2perN1 As Double    'allocation ratio
        Dim VarN1 As Double
        Dim VarN2 As Double

        'Pooled
        With _looks(0)

            ' ReDim without Preserve clears these arrays on each call, so every value is rebuilt
            ' from the inputs. N1 and N2 are not resized, so they must already reach index
            ' NumStages with the planned totals at index 0.
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)
            ReDim .df(_looks(0).NumStages)
            For Stage As Integer = 1 To _looks(0).NumStages

                ' Planned stage sizes scale the planned totals by the cumulative proportion, e.g.
                ' N1(0)=100 and a proportion of 0.5 give N1(1)=50.
                .N1(Stage) = .N1(0) * .InfoPropsAct(Stage)
                .N2(Stage) = .N2(0) * .InfoPropsAct(Stage)

                ' The maximum is taken at the full planned totals using that stage's sigmas, and
                ' the stage's information is that maximum times its proportion.
                .InfoMaxVal(Stage) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(Stage), _looks(0).Sig2K(Stage), .N1(0), .N2(0))
                .InfoVal(Stage) = .InfoPropsAct(Stage) * .InfoMaxVal(Stage)

                ' Student's t uses the Welch–Satterthwaite degrees of freedom. With both sigmas 1
                ' and N1=N2=10, each variance is 0.1, Num=0.04, Den=0.01/9+0.01/9≈0.00222 and
                ' df=18, the same as the pooled value.
                If (MeanType.tType = Reporting.GroupSequentialModule.GSMeanType.tTypes.Students) Then
                    ' Fewer than two subjects in either group would divide by N-1=0, so df is set
                    ' to 0 in that case.
                    If (.N1(Stage) >= 2 And .N2(Stage) >= 2) Then
                        VarN1 = _looks(0).Sig1K(Stage) * _looks(0).Sig1K(Stage) / .N1(Stage)
                        VarN2 = _looks(0).Sig2K(Stage) * _looks(0).Sig2K(Stage) / .N2(Stage)

                        Num = (VarN1 + VarN2) * (VarN1 + VarN2)
                        Den = VarN1 * VarN1 / (.N1(Stage) - 1) + VarN2 * VarN2 / (.N2(Stage) - 1)
                        .df(Stage) = Num / Den
                    Else
                        .df(Stage) = 0
                    End If
                Else
                    ' Any other mean type uses the pooled df N1+N2-2.
                    .df(Stage) = .N1(Stage) + .N2(Stage) - 2
                End If

            Next Stage
            ' Index 0 keeps the maximum information of the last stage as the overall figure.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)

            ' The ratio N1/N2 of the planned totals is held fixed when projecting final sizes for
            ' the later looks.
            N2perN1 = _looks(0).N1(0) / _looks(0).N2(0)

            ' The last look is handled after this loop, so only interim looks are filled here.
            For Ct As Integer = 1 To _looks(0).NumStages - 1

                With _looks(Ct)

                    ' N1In and N2In are cleared here and are not filled by this method.
                    ReDim .InfoPropsAct(_looks(0).NumStages)
                    ReDim .InfoVal(_looks(0).NumStages)
                    ReDim .InfoMaxVal(_looks(0).NumStages)
                    ReDim .N1(_looks(0).NumStages)
                    ReDim .N2(_looks(0).NumStages)
                    ReDim .FinalN1(_looks(0).NumStages)
                    ReDim .FinalN2(_looks(0).NumStages)
                    ReDim .N1In(_looks(0).NumStages)
                    ReDim .N2In(_looks(0).NumStages)
                    ReDim .df(_looks(0).NumStages)

                    For Stage As Integer = 1 To _looks(0).NumStages

                        ' Looks up to _completedLooks have data: stages up to the look use
                        ' observed results, and later stages are projected. Looks not yet reached
                        ' copy the plan.
                        If (Ct <= _completedLooks) Then

                            If (Stage <= Ct) Then

                                ' The counts observed at stage Stage are read from that stage's
                                ' own look, not from look Ct.
                                .N1(Stage) = _looks(Stage).M1.N
                                .N2(Stage) = _looks(Stage).M2.N

                                .InfoVal(Stage) = RENLEVO.InfoMaxVal(.Sig1Stg(Stage), .Sig2Stg(Stage), .N1(Stage), .N2(Stage))
                                .InfoMaxVal(Stage) = _looks(0).InfoMaxVal(Stage)

                                ' This inverts 1/(Sig1K²/N1 + Sig2K²/N2) under N1 = ratio × N2,
                                ' which gives the final group sizes that would reach the planned
                                ' maximum information.
                                .FinalN2(Stage) = .InfoMaxVal(Stage) * (.Sig1K(Stage) ^ 2 / N2perN1 + .Sig2K(Stage) ^ 2)
                                .FinalN1(Stage) = .FinalN2(Stage) * N2perN1
                                ' The observed proportion can exceed 1 when the stage gathered
                                ' more information than the plan's maximum.
                                .InfoPropsAct(Stage) = .InfoVal(Stage) / .InfoMaxVal(Stage)

                            Else

                                ' The remaining planned proportions are stretched linearly from
                                ' [x0,1] onto [y0,1], which keeps the last stage at 1. For
                                ' example, an observed y0=0.6 at a planned x0=0.5 maps a planned
                                ' 0.75 to 0.6+0.4×0.25/0.5=0.8. y0 is available because the stages
                                ' run in ascending order, so stage Ct is already set.
                                If (MeanType.RemainLookProps = 0) Then

                                    Dim y0 As Double = _looks(Ct).InfoPropsAct(Ct)
                                    Dim y1 As Double = 1
                                    Dim x1 As Double = _looks(0).InfoPropsAct(Stage)
                                    Dim x0 As Double = _looks(0).InfoPropsAct(Ct)

                                    .InfoPropsAct(Stage) = y0 + ((y1 - y0) * (x1 - x0)) / (y1 - x0)

                                Else

                                    ' The planned proportion is kept unless it falls below the
                                    ' previous stage's value. In that case it is interpolated the
                                    ' same way so the proportions do not decrease.
                                    .InfoPropsAct(Stage) = _looks(0).InfoPropsAct(Stage)
                                    If (.InfoPropsAct(Stage) < .InfoPropsAct(Stage - 1)) Then
                                        Dim y0 As Double = _looks(Ct).InfoPropsAct(Ct)
                                        Dim y1 As Double = 1
                                        Dim x1 As Double = _looks(0).InfoPropsAct(Stage)
                                        Dim x0 As Double = _looks(0).InfoPropsAct(Ct)

                                        .InfoPropsAct(Stage) = y0 + ((y1 - y0) * (x1 - x0)) / (y1 - x0)
                                    End If
                                End If


                                ' The maximum from the last observed stage is carried forward to
                                ' every projected stage.
                                .InfoMaxVal(Stage) = .InfoMaxVal(Stage - 1)
                                .InfoVal(Stage) = .InfoMaxVal(Stage) * .InfoPropsAct(Stage)
                                .FinalN2(Stage) = .InfoMaxVal(Stage) * (.Sig1K(Stage) ^ 2 / N2perN1 + .Sig2K(Stage) ^ 2)
                                .FinalN1(Stage) = .FinalN2(Stage) * N2perN1
                                ' Projected counts are the projected final sizes scaled by the
                                ' projected proportion.
                                .N1(Stage) = .FinalN1(Stage) * .InfoPropsAct(Stage)
                                .N2(Stage) = .FinalN2(Stage) * .InfoPropsAct(Stage)

                            End If
                        Else
                            ' For a look not yet reached, the planned stage sizes are copied and
                            ' the final sizes are the plan's last-stage totals.
                            .N1(Stage) = _looks(0).N1(Stage)
                            .N2(Stage) = _looks(0).N2(Stage)
                            .FinalN1(Stage) = _looks(0).N1(_looks(0).NumStages)
                            .FinalN2(Stage) = _looks(0).N2(_looks(0).NumStages)
                            .InfoVal(Stage) = RENLEVO.InfoMaxVal(.Sig1Stg(Stage), .Sig2Stg(Stage), .N1(Stage), .N2(Stage))
                            .InfoMaxVal(Stage) = RENLEVO.InfoMaxVal(.Sig1K(Stage), .Sig2K(Stage), .FinalN1(Stage), .FinalN2(Stage))
                            .InfoPropsAct(Stage) = _looks(0).InfoPropsAct(Stage)
                        End If

                        ' Degrees of freedom follow the same rules as in the plan, but use the
                        ' per-stage sigmas Sig1Stg and Sig2Stg.
                        If (MeanType.tType = Reporting.GroupSequentialModule.GSMeanType.tTypes.Students) Then
                            If (.N1(Stage) >= 2 And .N2(Stage) >= 2) Then
                                VarN1 = .Sig1Stg(Stage) * .Sig1Stg(Stage) / .N1(Stage)
                                VarN2 = .Sig2Stg(Stage) * .Sig2Stg(Stage) / .N2(Stage)

                                Num = (VarN1 + VarN2) * (VarN1 + VarN2)
                                Den = VarN1 * VarN1 / (.N1(Stage) - 1) + VarN2 * VarN2 / (.N2(Stage) - 1)
                                .df(Stage) = Num / Den
                            Else
                                .df(Stage) = 0
                            End If
                        Else
                            .df(Stage) = .N1(Stage) + .N2(Stage) - 2
                        End If

                    Next Stage
                End With
            Next Ct

            ' Here .NumStages still refers to _looks(0), so this block fills the last look.
            With _looks(.NumStages)

                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)
                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)
                ReDim .df(_looks(0).NumStages)

                ' When every look is completed, the earlier stages copy each look's own diagonal
                ' entry, meaning stage s is taken from look s.
                If (_completedLooks = _looks(0).NumStages) Then
                    For Stage As Integer = 1 To _looks(0).NumStages - 1
                        .N1(Stage) = _looks(Stage).M1.N
                        .N2(Stage) = _looks(Stage).M2.N
                        .InfoPropsAct(Stage) = _looks(Stage).InfoPropsAct(Stage)
                        .FinalN1(Stage) = _looks(Stage).FinalN1(Stage)
                        .FinalN2(Stage) = _looks(Stage).FinalN2(Stage)
                        .InfoVal(Stage) = _looks(Stage).InfoVal(Stage)
                        .InfoMaxVal(Stage) = _looks(Stage).InfoMaxVal(Stage)
                        .df(Stage) = _looks(Stage).df(Stage)
                    Next Stage

                    .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                    .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                    ' At the final completed stage the maximum is set equal to the observed
                    ' information, so the proportion is exactly 1.
                    .InfoPropsAct(_looks(0).NumStages) = 1
                    .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                    .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                    .InfoVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                    .InfoMaxVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))

                    If (MeanType.tType = Reporting.GroupSequentialModule.GSMeanType.tTypes.Students) Then
                        If (.N1(_looks(0).NumStages) >= 2 And .N2(_looks(0).NumStages) >= 2) Then
                            VarN1 = .Sig1Stg(_looks(0).NumStages) * .Sig1Stg(_looks(0).NumStages) / .N1(_looks(0).NumStages)
                            VarN2 = .Sig2Stg(_looks(0).NumStages) * .Sig2Stg(_looks(0).NumStages) / .N2(_looks(0).NumStages)

                            Num = (VarN1 + VarN2) * (VarN1 + VarN2)
                            Den = VarN1 * VarN1 / (.N1(_looks(0).NumStages) - 1) + VarN2 * VarN2 / (.N2(_looks(0).NumStages) - 1)
                            .df(_looks(0).NumStages) = Num / Den
                        Else
                            .df(_looks(0).NumStages) = 0
                        End If
                    Else
                        .df(_looks(0).NumStages) = .N1(_looks(0).NumStages) + .N2(_looks(0).NumStages) - 2
                    End If
                Else

                    ' When the last look is not yet reached, its values are built from the plan in
                    ' the same way as an interim look that has not been reached.
                    For Stage As Integer = 1 To _looks(0).NumStages

                        .N1(Stage) = _looks(0).N1(Stage)
                        .N2(Stage) = _looks(0).N2(Stage)
                        .FinalN1(Stage) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(Stage) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(Stage) = RENLEVO.InfoMaxVal(.Sig1Stg(Stage), .Sig2Stg(Stage), .N1(Stage), .N2(Stage))
                        .InfoMaxVal(Stage) = RENLEVO.InfoMaxVal(.Sig1K(Stage), .Sig2K(Stage), .FinalN1(Stage), .FinalN2(Stage))
                        .InfoPropsAct(Stage) = _looks(0).InfoPropsAct(Stage)

                        If (MeanType.tType = Reporting.GroupSequentialModule.GSMeanType.tTypes.Students) Then
                            If (.N1(Stage) >= 2 And .N2(Stage) >= 2) Then
                                VarN1 = .Sig1Stg(Stage) * .Sig1Stg(Stage) / .N1(Stage)
                                VarN2 = .Sig2Stg(Stage) * .Sig2Stg(Stage) / .N2(Stage)

                                Num = (VarN1 + VarN2) * (VarN1 + VarN2)
                                Den = VarN1 * VarN1 / (.N1(Stage) - 1) + VarN2 * VarN2 / (.N2(Stage) - 1)
                                .df(Stage) = Num / Den
                            Else
                                .df(Stage) = 0
                            End If
                        Else
                            .df(Stage) = .N1(Stage) + .N2(Stage) - 2
                        End If
                    Next Stage
                End If

            End With
        End With

    End Sub

#End Region

#Region " Set Final Stage "

    ''' <summary>
    ''' Sets the class-level final stage count and every look's NumStagesFinal to the number of
    ''' completed looks.
    ''' </summary>
    Private Sub SetFinalStages()

        Dim k As Integer

        _finalStages = _completedLooks

        ' The loop runs over indexes 0 to _groupCount, so _looks must reach at least that index.
        For k = 0 To _groupCount
            _looks(k).NumStagesFinal = _completedLooks

        Next k

    End Sub

#End Region

End Class
End Namespace
