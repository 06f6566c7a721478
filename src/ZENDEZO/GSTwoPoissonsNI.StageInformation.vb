' Derives cumulative sample sizes, stage information and information proportions for a
' group-sequential comparison of two Poisson arms. The data lives in `_looks`: element 0 holds the
' planned design and elements 1 to NumStages hold the looks. ComputeStageStatistics fills in
' per-look counts, using planned increments where a look has no count, and writes percent of total
' sample and per-look information into `_meanType`. ComputeInformation then reads those counts.
' Each look reached so far gets observed values up to itself and a re-projected plan for later
' looks, while unreached looks copy the plan. ResetFinalStages sets every look record's final
' stage count to MaxIterations.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

    Private Sub ComputeStageStatistics()
        Dim t1, t2, ni, n1, n2, in1, in2 As Double
        Dim i As Integer
        n1 = 0
        n2 = 0
        ' Running totals n1 and n2 carry across looks, so a look with no observed count (N of zero
        ' or less) takes the previous cumulative count plus its planned increment; e.g. increments
        ' 10 and 10 with only look 1 observed at 12 give 12 then 22.
        For i = 1 To _looks(0).NumStages
            in1 = _looks(0).N1In(i)
            in2 = _looks(0).N2In(i)
            With _looks(i)
                If .M1.N > 0 Then
                    n1 = .M1.N
                Else
                    n1 = n1 + in1
                End If
                If .M2.N > 0 Then
                    n2 = .M2.N
                Else
                    n2 = n2 + in2
                End If
                .M1.N = n1
                .M2.N = n2
                .Dif.N = n1 + n2
            End With
        Next

        ' ReDim without Preserve reallocates these arrays, indexed 0 to NumStages, with every
        ' element zero.
        ReDim _meanType.PctN(_looks(0).NumStages)
        ReDim _meanType.Sigma1(_looks(0).NumStages)
        ReDim _meanType.Sigma2(_looks(0).NumStages)
        ReDim _meanType.Info(_looks(0).NumStages)

        ' Percentages are relative to the last look's combined count; when that is zero the looks
        ' are spaced evenly instead, e.g. 33.3, 66.7 and 100 for three stages.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then
            For i = 1 To _looks(0).NumStages
                _meanType.PctN(i) = _looks(i).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100.0#
                t1 = _meanType.Sigma1(i)
                ' A sigma at or below zero is replaced by 1.
                If t1 <= 0 Then t1 = 1
                t2 = _meanType.Sigma2(i)
                If t2 <= 0 Then t2 = 1
                _meanType.Info(i) = 0
                ' Info is n1*n2/(n2*s1^2 + n1*s2^2), the same as 1/(s1^2/n1 + s2^2/n2); with
                ' n1=10, n2=20 and both sigmas 1 that is 200/30 = 6.67, and a zero denominator
                ' leaves Info at zero.
                ni = _looks(i).M1.N * _looks(i).M2.N
                t1 = _looks(i).M2.N * t1 * t1 + _looks(i).M1.N * t2 * t2
                If t1 > 0 Then
                    _meanType.Info(i) = ni / t1
                Else
                    _meanType.Info(i) = 0
                End If
            Next
        Else
            For i = 1 To _looks(0).NumStages
                _meanType.PctN(i) = i / _looks(0).NumStages * 100.0#
                _meanType.Info(i) = 0
            Next
        End If
    End Sub
    Private Sub ComputeInformation()
        Dim stage As Integer
        Dim j As Integer
        Dim k1 As Double
        Dim FinalN As Double
        Dim fn2 As Double
        Dim a1, a2 As Double

        ' The plan row is rebuilt first: each stage's planned counts are the full counts scaled by
        ' its information proportion, and its planned information is that proportion of the
        ' maximum information at the full counts.
        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For stage = 1 To .NumStages
                .N1(stage) = .N1(0) * .InfoPropsAct(stage)
                .N2(stage) = .N2(0) * .InfoPropsAct(stage)
                .InfoMaxVal(stage) = GSTwoPoissonsInfo(_looks(0).Sig1K(stage), _looks(0).Sig2K(stage), .N1(0), .N2(0))
                .InfoVal(stage) = .InfoPropsAct(stage) * .InfoMaxVal(stage)
            Next
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
            ' Allocation ratio, so N2(0) must be nonzero.
            k1 = _looks(0).N1(0) / _looks(0).N2(0)
            'Do complete revision to each stage
            For stage = 1 To .NumStages - 1
                ' Each interim look gets fresh arrays; j runs upward, so the entry j = stage is
                ' set before later entries read it through `_looks(stage)`.
                With _looks(stage)
                    ReDim .InfoPropsAct(_looks(0).NumStages)
                    ReDim .InfoVal(_looks(0).NumStages)
                    ReDim .InfoMaxVal(_looks(0).NumStages)
                    ReDim .N1(_looks(0).NumStages)
                    ReDim .N2(_looks(0).NumStages)
                    ReDim .FinalN1(_looks(0).NumStages)
                    ReDim .FinalN2(_looks(0).NumStages)
                    ReDim .N1In(_looks(0).NumStages)
                    ReDim .N2In(_looks(0).NumStages)
                    For j = 1 To _looks(0).NumStages
                        If stage <= MaxIterations Then
                            ' Looks up to this one use observed counts and their actual
                            ' proportion; FinalN1 scales the plan's maximum information by Sig1K +
                            ' Sig2K*k1 and FinalN2 follows from the ratio, e.g. maximum 10, Sig1K
                            ' 2, Sig2K 3, k1 2 give 80 and 40.
                            If j <= stage Then
                                .N1(j) = _looks(j).M1.N
                                .N2(j) = _looks(j).M2.N
                                .InfoVal(j) = GSTwoPoissonsInfo(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                                .InfoMaxVal(j) = _looks(0).InfoMaxVal(j)
                                .FinalN1(j) = .InfoMaxVal(j) * (.Sig1K(j) + .Sig2K(j) * k1)
                                .FinalN2(j) = .FinalN1(j) / k1
                                .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)
                            Else
                                ' Later looks are re-projected by mapping the planned range from
                                ' this look's planned value to 1 onto the range from its actual
                                ' value to 1; actual 0.4, planned 0.5 here and 0.75 at j give 0.4
                                ' + 0.6*0.25/0.5 = 0.7.
                                If _meanType.RemainLookProps = 0 Then
                                    a1 = _looks(stage).InfoPropsAct(stage) 'Info at look
                                    a2 = 1.0# 'Info at final
                                    FinalN = _looks(0).InfoPropsAct(j) 'Planned info at j
                                    fn2 = _looks(0).InfoPropsAct(stage) 'Planned info at look
                                    .InfoPropsAct(j) = a1 + (a2 - a1) * (FinalN - fn2) / (a2 - fn2)
                                Else
                                    ' Otherwise the planned proportion is kept unless it falls
                                    ' below the previous look's value, in which case the same
                                    ' interpolation is used.
                                    .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                                    If .InfoPropsAct(j) < .InfoPropsAct(j - 1) Then
                                        a1 = _looks(stage).InfoPropsAct(stage) 'Info at look
                                        a2 = 1.0# 'Info at final
                                        FinalN = _looks(0).InfoPropsAct(j) 'Planned info at j
                                        fn2 = _looks(0).InfoPropsAct(stage) 'Planned info at look
                                        .InfoPropsAct(j) = a1 + (a2 - a1) * (FinalN - fn2) / (a2 - fn2)
                                    End If
                                End If
                                ' Maximum information is carried forward from the preceding entry,
                                ' so every later look shares the value copied from the plan at
                                ' this look.
                                .InfoMaxVal(j) = .InfoMaxVal(j - 1)
                                .InfoVal(j) = .InfoMaxVal(j) * .InfoPropsAct(j)
                                .FinalN1(j) = .InfoMaxVal(j) * (.Sig1K(j) + .Sig2K(j) * k1)
                                .FinalN2(j) = .FinalN1(j) / k1
                                .N1(j) = .FinalN1(j) * .InfoPropsAct(j)
                                .N2(j) = .FinalN2(j) * .InfoPropsAct(j)
                            End If
                        Else
                            ' Looks beyond MaxIterations copy the plan, with final counts from the
                            ' plan's last stage.
                            .N1(j) = _looks(0).N1(j)
                            .N2(j) = _looks(0).N2(j)
                            .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                            .FinalN2(j) = _looks(0).N2(_looks(0).NumStages)
                            .InfoVal(j) = GSTwoPoissonsInfo(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                            .InfoMaxVal(j) = GSTwoPoissonsInfo(.Sig1K(j), .Sig2K(j), .FinalN1(j), .FinalN2(j))
                            .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                        End If
                    Next
                End With
            Next
        End With

        'Compute values for final look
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

            ' When MaxIterations reaches NumStages, the last look collects each earlier look's
            ' values as recorded at that look; its own entry uses observed counts with proportion
            ' 1, and its information and maximum come from the same call, so they are equal.
            If MaxIterations = _looks(0).NumStages Then 'values for actual final look
                For j = 1 To _looks(0).NumStages - 1
                    .N1(j) = _looks(j).M1.N
                    .N2(j) = _looks(j).M2.N
                    .InfoPropsAct(j) = _looks(j).InfoPropsAct(j)
                    .FinalN1(j) = _looks(j).FinalN1(j)
                    .FinalN2(j) = _looks(j).FinalN2(j)
                    .InfoVal(j) = _looks(j).InfoVal(j)
                    .InfoMaxVal(j) = _looks(j).InfoMaxVal(j)
                Next
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoPropsAct(_looks(0).NumStages) = 1.0#
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = GSTwoPoissonsInfo(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = GSTwoPoissonsInfo(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
            Else  'actual final look is getting values for previous looks
                ' Otherwise the last look copies the plan, as unreached interim looks do.
                For j = 1 To _looks(0).NumStages
                    .N1(j) = _looks(0).N1(j)
                    .N2(j) = _looks(0).N2(j)
                    .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(j) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(j) = GSTwoPoissonsInfo(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                    .InfoMaxVal(j) = GSTwoPoissonsInfo(.Sig1K(j), .Sig2K(j), .FinalN1(j), .FinalN2(j))
                    .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                Next
            End If
        End With
    End Sub

    Private Sub ResetFinalStages()
        ' GridLines and the final stage count of every look record from 0 to MaxStage are set to
        ' MaxIterations.
        GridLines = MaxIterations
        Dim stage As Integer
        For stage = 0 To MaxStage
            _looks(stage).NumStagesFinal = MaxIterations
        Next
    End Sub

End Class
End Namespace
