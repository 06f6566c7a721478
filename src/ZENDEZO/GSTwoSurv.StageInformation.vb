' Computes cumulative per-stage sample sizes and statistical information for a two-sample group
' sequential analysis, then projects the remaining looks from the design. ComputeStageStatistics
' rewrites each look's M1.N and M2.N as running totals and fills the percentage and information
' arrays in _meanType. RecalculateLooks reads those totals: it builds the design plan in
' _looks(0), then rebuilds every later look, with observed stages copied in and later stages
' projected. Index 0 of _looks holds the design, and indices 1 to NumStages hold one look each.
' SetFinalStageCounts stamps CurrentLook as the final stage count on every look.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

#Region " Variable Declarations "
#End Region

    ''' <summary>
    ''' Turns per-stage sample sizes into cumulative totals, then derives each stage's percent of
    ''' the final total and its information.
    ''' </summary>
    Private Sub ComputeStageStatistics()
        Dim I, Stg As Integer
        Dim K1, K2 As Double
        Dim Bet, Sum, SampSizK1, SampSizK2, DZ1, DZ2 As Double
        Sum = 0
        Bet = 0

        '-- Calculate total N1, N2 and difference at each stage
        For Stg = 1 To _looks(0).NumStages
            K1 = _looks(0).N1In(Stg)
            K2 = _looks(0).N2In(Stg)
            ' An observed size replaces the running total, and otherwise the planned increment is
            ' added. With N1In of 10 at each stage and 25 observed at stage 2, stages 1 to 3 get
            ' 10, 25 and 35.
            If _looks(Stg).M1.N > 0 Then Sum = _looks(Stg).M1.N Else Sum += K1
            If _looks(Stg).M2.N > 0 Then Bet = _looks(Stg).M2.N Else Bet += K2
            _looks(Stg).M1.N = Sum
            _looks(Stg).M2.N = Bet
            ' Dif.N holds the combined total of both groups, and the percentages below are taken
            ' from it.
            _looks(Stg).Dif.N = Sum + Bet
        Next Stg

        '-- Normalize the differences up to 100% and
        '-- Calculate information for sample sizes selected
        ReDim _meanType.PctN(_looks(0).NumStages)
        ReDim _meanType.Sigma1(_looks(0).NumStages)
        ReDim _meanType.Sigma2(_looks(0).NumStages)
        ReDim _meanType.Info(_looks(0).NumStages)

        ' Dividing by the final stage's combined total needs it to be positive; otherwise stages
        ' get equal shares and zero information.
        If _looks(_looks(0).NumStages).Dif.N > 0 Then

            For I = 1 To _looks(0).NumStages
                ' Combined totals of 50 and 200 at stages 1 and 2 of two give 25 and 100.
                _meanType.PctN(I) = (_looks(I).Dif.N) / (_looks(_looks(0).NumStages).Dif.N) * 100
                DZ1 = _meanType.Sigma1(I)
                ' A non-positive sigma is treated as 1 so the information formula stays defined.
                If (DZ1 <= 0) Then DZ1 = 1
                DZ2 = _meanType.Sigma2(I)
                If (DZ2 <= 0) Then DZ2 = 1
                _meanType.Info(I) = 0
                ' Info is n1*n2/(n2*s1^2 + n1*s2^2), the same as 1/(s1^2/n1 + s2^2/n2). With n1
                ' 20, n2 30 and both sigmas 1, it is 600/50 = 12.
                SampSizK1 = (_looks(I).M1.N) * (_looks(I).M2.N)
                SampSizK2 = ((_looks(I).M2.N) * DZ1 * DZ1) + ((_looks(I).M1.N) * DZ2 * DZ2)
                If (SampSizK2 > 0) Then
                    _meanType.Info(I) = SampSizK1 / SampSizK2
                Else
                    _meanType.Info(I) = 0
                End If
            Next I
        Else
            For I = 1 To _looks(0).NumStages
                ' With three stages this gives about 33.3, 66.7 and 100.
                _meanType.PctN(I) = ((I) / _looks(0).NumStages) * 100
                _meanType.Info(I) = 0
            Next I
        End If
    End Sub

    ''' <summary>
    ''' Builds the design plan in _looks(0), then rebuilds each later look. Stages up to the look
    ''' take observed data, and later stages are re-planned from the design's information fractions.
    ''' </summary>
    Private Sub RecalculateLooks()
        Dim D1, D2, Ratio As Double
        Dim I, J As Integer
        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
        End With

        With _looks(0)
            For I = 1 To _looks(0).NumStages
                ' Stage sizes come from the design totals N1(0) and N2(0) at each stage's
                ' information-time fraction.
                .N1(I) = ComputeSpendingBoundary(.N1(0), .InfoPropsActTime(I), Increment, MaxTime, Precision, _
                                Epsilon, Tolerance)

                .N2(I) = ComputeSpendingBoundary(.N2(0), .InfoPropsActTime(I), Increment, MaxTime, Precision, _
                                Epsilon, Tolerance)

                ' The arguments do not depend on I, so every stage gets the same full-design
                ' maximum information.
                .InfoMaxVal(I) = ComputeCombinedBound(.Mean1Design, .Mean2Design, .N1(0), .N2(0), Boundary1, _
                                    Boundary2, Increment, MaxTime, Precision, Epsilon, Tolerance)

                .InfoVal(I) = ComputeCombinedBound(.Mean1Design, .Mean2Design, .N1(I), .N2(I), Boundary1, _
                                    Boundary2, Increment, .InfoPropsActTime(I) * MaxTime, Precision, Epsilon, _
                                    Tolerance)

                ' A zero maximum leaves InfoPropsAct unchanged rather than dividing by zero.
                If .InfoMaxVal(I) <> 0 Then .InfoPropsAct(I) = .InfoVal(I) / (.InfoMaxVal(I))
                .TimeVal(I) = .InfoPropsActTime(I) * MaxTime
            Next I
            ' Slot 0 mirrors the last stage's maximum for later lookups.
            .InfoMaxVal(0) = .InfoMaxVal(.NumStages)
            ' Later projected sizes are split in this ratio, so N2(0) must be nonzero.
            Ratio = _looks(0).N1(0) / _looks(0).N2(0)
        End With
        ' Looks after CurrentLook are only reallocated in this loop, so their arrays stay zero.
        For J = 1 To _looks(0).NumStages - 1
            With _looks(J)
                ' ReDim without Preserve discards everything previously stored for this look.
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
                For I = 1 To _looks(0).NumStages
                    If J <= CurrentLook Then
                        ' Stages already reached take the observed cumulative sizes and event
                        ' counts.
                        If I <= J Then
                            .N1(I) = _looks(I).M1.N
                            .N2(I) = _looks(I).M2.N
                            .EventCount1(I) = _looks(I).M1.EventCount
                            .EventCount2(I) = _looks(I).M2.EventCount
                            .InfoVal(I) = FindInfo(.Sig1Stg(I), .Sig2Stg(I), .EventCount1(I), .EventCount2(I))
                            .InfoMaxVal(I) = _looks(0).InfoMaxVal(I)
                            .TimeVal(I) = _looks(0).TimeVal(I)
                            .InfoPropsAct(I) = .InfoVal(I) / (.InfoMaxVal(I))
                            ' The time fraction comes from the observed calendar time, not from
                            ' the design.
                            .InfoPropsActTime(I) = _observedTimes(I) / MaxTime
                        Else
                            ' The remaining design fractions are rescaled into the interval left
                            ' after look J. The I = J pass of this ascending loop has already set
                            ' InfoPropsActTime(J). With an observed 0.5, a design fraction of 0.4
                            ' at J and 0.7 at I, the result is 0.5 + 0.5*0.3/0.6 = 0.75.
                            If _meanType.RemainLookProps = 0 Then
                                .InfoPropsActTime(I) = _looks(J).InfoPropsActTime(J) + _
                                    ((1 - _looks(J).InfoPropsActTime(J)) * _
                                     (_looks(0).InfoPropsActTime(I) - _
                                      _looks(0).InfoPropsActTime(J)) / _
                                     (1 - _looks(0).InfoPropsActTime(J)))
                            Else
                                .InfoPropsActTime(I) = _looks(0).InfoPropsActTime(I)
                                ' The design fraction is kept unless it would fall below the
                                ' previous stage, and then the rescaled value is used.
                                If .InfoPropsActTime(I) < _
                                            .InfoPropsActTime(I - 1) Then
                                    .InfoPropsActTime(I) = _
                                            _looks(J).InfoPropsActTime(J) + _
                                                (1 - _looks(J).InfoPropsActTime(J)) * _
                                                (_looks(0).InfoPropsActTime(I) - _looks(0).InfoPropsActTime(J)) / _
                                                (1 - _looks(0).InfoPropsActTime(J))
                                End If
                            End If
                            ' The maximum information is carried forward unchanged from the
                            ' previous stage.
                            .InfoMaxVal(I) = .InfoMaxVal(I - 1)
                            D1 = PlotFrameLayout.ComputeDiscountedRatio(.Sig1K(I), Boundary1, Increment, MaxTime, _
                                            Precision, Epsilon, Tolerance)
                            D2 = PlotFrameLayout.ComputeDiscountedRatio(.Sig2K(I), Boundary2, Increment, MaxTime, _
                                            Precision, Epsilon, Tolerance)
                            ' With InfoMaxVal 10, D1 4, D2 2 and Ratio 2, FinalN2 = 10 * (2 + 2) =
                            ' 40 and FinalN1 = 80, keeping the design's N1:N2 split.
                            .FinalN2(I) = .InfoMaxVal(I) * (D1 / Ratio + D2)
                            .FinalN1(I) = .FinalN2(I) * Ratio

                            .N1(I) = ComputeSpendingBoundary(.FinalN1(I), .InfoPropsActTime(I), Increment, MaxTime, _
                                            Precision, Epsilon, Tolerance)

                            ' Projected sizes never drop below the previous stage's size.
                            If (.N1(I) < .N1(I - 1)) Then .N1(I) = .N1(I - 1)
                            .N2(I) = ComputeSpendingBoundary(.FinalN2(I), .InfoPropsActTime(I), Increment, MaxTime, _
                                            Precision, Epsilon, Tolerance)
                            If (.N2(I) < .N2(I - 1)) Then .N2(I) = .N2(I - 1)

                            ' Projected information uses the per-stage sigmas Sig1K and Sig2K at
                            ' the stage's scaled time.
                            .InfoVal(I) = ComputeCombinedBound(.Sig1K(I), .Sig2K(I), .N1(I), .N2(I), Boundary1, _
                                             Boundary2, Increment, .InfoPropsActTime(I) * MaxTime, _
                                             Precision, Epsilon, Tolerance)
                            If .InfoMaxVal(I) <> 0 Then .InfoPropsAct(I) = .InfoVal(I) / .InfoMaxVal(I)
                            .TimeVal(I) = .InfoPropsActTime(I) * MaxTime
                            .EventCount1(I) = -1.7E+308
                            .EventCount2(I) = -1.7E+308    '/* Time scale changed in this study so event count is unknown */
                        End If
                    End If
                Next
            End With
        Next
        '-- Modifications for the final stage
        ReDim _looks(_looks(0).NumStages).InfoPropsAct(_looks(0).NumStages)
        ' The final look is cleared and refilled only once CurrentLook reaches the last stage;
        ' otherwise its arrays stay zero.
        ReDim _looks(_looks(0).NumStages).InfoPropsActTime(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).InfoVal(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).InfoMaxVal(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).N1(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).N2(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).EventCount1(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).EventCount2(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).FinalN1(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).FinalN2(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).N1In(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).N2In(_looks(0).NumStages)
        ReDim _looks(_looks(0).NumStages).TimeVal(_looks(0).NumStages)
        If CurrentLook = _looks(0).NumStages Then
            For I = 1 To _looks(0).NumStages - 1
                _looks(_looks(0).NumStages).N1(I) = _looks(I).M1.N
                _looks(_looks(0).NumStages).N2(I) = _looks(I).M2.N
                _looks(_looks(0).NumStages).EventCount1(I) = _looks(I).M1.EventCount
                _looks(_looks(0).NumStages).EventCount2(I) = _looks(I).M2.EventCount
                ' Each earlier stage takes its values from the diagonal entry of its own look,
                ' where they were computed for that look.
                _looks(_looks(0).NumStages).InfoPropsAct(I) = _looks(I).InfoPropsAct(I)
                _looks(_looks(0).NumStages).InfoPropsActTime(I) = _looks(I).InfoPropsActTime(I)
                _looks(_looks(0).NumStages).TimeVal(I) = _looks(I).TimeVal(I)
                _looks(_looks(0).NumStages).FinalN1(I) = _looks(I).FinalN1(I)
                _looks(_looks(0).NumStages).FinalN2(I) = _looks(I).FinalN2(I)
                _looks(_looks(0).NumStages).InfoVal(I) = _looks(I).InfoVal(I)
                _looks(_looks(0).NumStages).InfoMaxVal(I) = _looks(I).InfoMaxVal(I)
            Next I
            _looks(_looks(0).NumStages).N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
            _looks(_looks(0).NumStages).N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
            _looks(_looks(0).NumStages).EventCount1(_looks(0).NumStages) = _
                    _looks(_looks(0).NumStages).M1.EventCount
            _looks(_looks(0).NumStages).EventCount2(_looks(0).NumStages) = _
                    _looks(_looks(0).NumStages).M2.EventCount
            ' At the last stage both information and time fractions are complete by definition.
            _looks(_looks(0).NumStages).InfoPropsAct(_looks(0).NumStages) = 1
            _looks(_looks(0).NumStages).InfoPropsActTime(_looks(0).NumStages) = 1
            _looks(_looks(0).NumStages).TimeVal(_looks(0).NumStages) = _
                    _observedTimes(_looks(0).NumStages)
            _looks(_looks(0).NumStages).FinalN1(_looks(0).NumStages) = _
                    _looks(_looks(0).NumStages).M1.N
            _looks(_looks(0).NumStages).FinalN2(_looks(0).NumStages) = _
                    _looks(_looks(0).NumStages).M2.N
            ' InfoVal and InfoMaxVal get identical FindInfo arguments, so their ratio matches the
            ' InfoPropsAct of 1 set above.
            _looks(_looks(0).NumStages).InfoVal(_looks(0).NumStages) = FindInfo(_looks(_looks(0).NumStages).Sig1Stg(_looks(0).NumStages), _looks(_looks(0).NumStages).Sig2Stg(_looks(0).NumStages), _looks(_looks(0).NumStages).EventCount1(_looks(0).NumStages), _looks(_looks(0).NumStages).EventCount2(_looks(0).NumStages))
            _looks(_looks(0).NumStages).InfoMaxVal(_looks(0).NumStages) = FindInfo(_looks(_looks(0).NumStages).Sig1Stg(_looks(0).NumStages), _looks(_looks(0).NumStages).Sig2Stg(_looks(0).NumStages), _looks(_looks(0).NumStages).EventCount1(_looks(0).NumStages), _looks(_looks(0).NumStages).EventCount2(_looks(0).NumStages))
        End If
    End Sub

    ''' <summary>
    ''' Fixes the stage count at CurrentLook for labeling and for every look from 0 through
    ''' LastIndex.
    ''' </summary>
    Private Sub SetFinalStageCounts()
        LabelCount = CurrentLook
        For I As Integer = 0 To LastIndex
            _looks(I).NumStagesFinal = CurrentLook
        Next I
    End Sub

End Class
End Namespace
