' Turns per-look sample counts for a two-arm comparison into cumulative sizes, percent-of-total
' progress and information levels for each stage of a group sequential design. Look 0 holds the
' plan, and looks 1 to NumStages each hold a row of per-stage values as seen from that look.
' ComputeStageStatistics writes cumulative counts into M1.N and M2.N, and ComputeInformationLevels
' reads these for looks already reached (up to _interimStage). SetFinalStages ends the design at
' the current interim look.
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

    ''' <summary>
    ''' Builds running per-arm totals: a look with a recorded positive count resets the total to
    ''' that count, otherwise the planned increment from N1In or N2In is added. Example: planned
    ''' increments 20, 20, 20 with a recorded 25 at look 2 give 20, 25, 45.
    ''' </summary>
    Private Sub ComputeStageStatistics()
        Dim i As Integer
        Dim TotalN1 As Double = 0.0#
        Dim TotalN2 As Double = 0.0#
        Dim N1 As Double
        Dim N2 As Double
        For i = 1 To _looks(0).NumStages
            N1 = _looks(0).N1In(i)
            N2 = _looks(0).N2In(i)
            If _looks(i).M1.N > 0.0# Then
                TotalN1 = _looks(i).M1.N
            Else
                TotalN1 += N1
            End If
            If _looks(i).M2.N > 0.0# Then
                TotalN2 = _looks(i).M2.N
            Else
                TotalN2 += N2
            End If
            _looks(i).M1.N = TotalN1
            _looks(i).M2.N = TotalN2
            _looks(i).Dif.N = TotalN1 + TotalN2
        Next i
        ' ReDim without Preserve sizes each array to NumStages+1 entries, with index 0 unused
        ' here, and resets every element to zero.
        ReDim _meanType.PctN(_looks(0).NumStages)
        ReDim _meanType.Sigma1(_looks(0).NumStages)
        ReDim _meanType.Sigma2(_looks(0).NumStages)
        ReDim _meanType.Info(_looks(0).NumStages)
        If _looks(_looks(0).NumStages).Dif.N > 0.0# Then
            For i = 1 To _looks(0).NumStages
                ' Percent of the final combined size reached at look i, so a combined size of 40
                ' against a final 200 gives 20.
                _meanType.PctN(i) = _looks(i).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100.0#
                Dim Sigma1 As Double = _meanType.Sigma1(i)
                ' A nonpositive sigma is treated as 1.
                If Sigma1 <= 0.0# Then Sigma1 = 1.0#
                Dim Sigma2 As Double = _meanType.Sigma2(i)
                If Sigma2 <= 0.0# Then Sigma2 = 1.0#
                _meanType.Info(i) = 0.0#
                ' Info is n1*n2/(n2*s1^2 + n1*s2^2), which equals 1/(s1^2/n1 + s2^2/n2); with 50
                ' per arm and both sigmas 1 it is 2500/100 = 25.
                Dim Numer As Double = _looks(i).M1.N * _looks(i).M2.N
                Dim Denom As Double = _looks(i).M2.N * Sigma1 * Sigma1 + _looks(i).M1.N * Sigma2 * Sigma2
                If Denom > 0.0# Then
                    _meanType.Info(i) = Numer / Denom
                Else
                    _meanType.Info(i) = 0.0#
                End If
            Next i
        Else
            For i = 1 To _looks(0).NumStages
                ' With no final size, looks are spaced evenly, so 3 stages give 33.3, 66.7 and
                ' 100.
                _meanType.PctN(i) = i / _looks(0).NumStages * 100.0#
                _meanType.Info(i) = 0.0#
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Fills per-stage sample sizes, information and information fractions for every look: looks
    ''' already reached use observed counts and project the remaining stages, and looks not yet
    ''' reached copy the plan. j must run upward because later stages read entry j-1 and entry i,
    ''' both written earlier in the same row.
    ''' </summary>
    Private Sub ComputeInformationLevels()
        Dim i As Integer, j As Integer
        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For j = 1 To .NumStages
                ' Planned cumulative sizes are the full planned sizes N1(0) and N2(0) scaled by
                ' each stage's planned information fraction, and InfoMaxVal is the information of
                ' the full sample under that stage's sigmas.
                .N1(j) = .N1(0) * .InfoPropsAct(j)
                .N2(j) = .N2(0) * .InfoPropsAct(j)
                .InfoMaxVal(j) = TPInfoN(_looks(0).Sig1K(j), _looks(0).Sig2K(j), .N1(0), .N2(0))
                .InfoVal(j) = .InfoPropsAct(j) * .InfoMaxVal(j)
            Next j
            ' Index 0 keeps the maximum information at the last stage.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
        End With
        ' Later sample sizes are split between arms by this planned N1/N2 ratio.
        Dim Ratio As Double = _looks(0).N1(0) / _looks(0).N2(0)
        For i = 1 To _looks(0).NumStages - 1
            With _looks(i)
                ' Each row is cleared and resized, so nothing from an earlier call survives in
                ' looks 1 to NumStages-1.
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
                    If i <= _interimStage Then
                        If j <= i Then
                            ' Stages up to the current look use observed cumulative counts for
                            ' InfoVal; FinalN1 scales the planned maximum information by Sig1K +
                            ' Sig2K*Ratio, and FinalN2 divides that by Ratio. Example: InfoMaxVal
                            ' 25, Sig1K and Sig2K 1 and Ratio 1 give 50 per arm, and an InfoVal of
                            ' 10 gives a fraction of 0.4.
                            .N1(j) = _looks(j).M1.N
                            .N2(j) = _looks(j).M2.N
                            .InfoVal(j) = TPInfoN(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                            .InfoMaxVal(j) = _looks(0).InfoMaxVal(j)
                            .FinalN1(j) = .InfoMaxVal(j) * (.Sig1K(j) + .Sig2K(j) * Ratio)
                            .FinalN2(j) = .FinalN1(j) / Ratio
                            .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)
                        Else
                            ' Rescales the planned fractions so the remaining stages run from the
                            ' actual fraction X at look i up to 1, as X + (1-X)*(Pj-Pi)/(1-Pi).
                            ' Example: X 0.4 with planned Pi 0.5 and Pj 0.75 gives 0.4 + 0.6*0.5 =
                            ' 0.7.
                            If _meanType.RemainLookProps = 0 Then
                                Dim X As Double = _looks(i).InfoPropsAct(i)
                                Dim Y As Double = 1.0#
                                Dim XX As Double = _looks(0).InfoPropsAct(j)
                                Dim YY As Double = _looks(0).InfoPropsAct(i)
                                .InfoPropsAct(j) = X + (Y - X) * (XX - YY) / (Y - YY)
                            Else
                                ' The planned fraction is kept unless it falls below the previous
                                ' stage's fraction, in which case the rescaled value replaces it.
                                .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                                If (.InfoPropsAct(j) < .InfoPropsAct(j - 1)) Then
                                    Dim X As Double = _looks(i).InfoPropsAct(i)
                                    Dim Y As Double = 1.0#
                                    Dim XX As Double = _looks(0).InfoPropsAct(j)
                                    Dim YY As Double = _looks(0).InfoPropsAct(i)
                                    .InfoPropsAct(j) = X + (Y - X) * (XX - YY) / (Y - YY)
                                End If
                            End If
                            ' Future stages inherit the maximum information of the stage before,
                            ' and their projected counts are the final sizes times the fraction.
                            .InfoMaxVal(j) = .InfoMaxVal(j - 1)
                            .InfoVal(j) = .InfoMaxVal(j) * .InfoPropsAct(j)
                            .FinalN1(j) = .InfoMaxVal(j) * (.Sig1K(j) + .Sig2K(j) * Ratio)
                            .FinalN2(j) = .FinalN1(j) / Ratio
                            .N1(j) = .FinalN1(j) * .InfoPropsAct(j)
                            .N2(j) = .FinalN2(j) * .InfoPropsAct(j)
                        End If
                    Else
                        ' Looks not yet reached show the plan: planned counts, the plan's
                        ' last-stage sizes as final sizes, and information computed from those
                        ' counts.
                        .N1(j) = _looks(0).N1(j)
                        .N2(j) = _looks(0).N2(j)
                        .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(j) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(j) = TPInfoN(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                        .InfoMaxVal(j) = TPInfoN(.Sig1K(j), .Sig2K(j), .FinalN1(j), .FinalN2(j))
                        .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                    End If
                Next j
            End With
        Next i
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
            ' When the last look has been reached, stages 1 to NumStages-1 take the diagonal entry
            ' of each earlier look's row (stage j as seen at look j), so this block depends on the
            ' loop above having run first.
            If _interimStage = _looks(0).NumStages Then
                For j = 1 To _looks(0).NumStages - 1
                    .N1(j) = _looks(j).M1.N
                    .N2(j) = _looks(j).M2.N
                    .InfoPropsAct(j) = _looks(j).InfoPropsAct(j)
                    .FinalN1(j) = _looks(j).FinalN1(j)
                    .FinalN2(j) = _looks(j).FinalN2(j)
                    .InfoVal(j) = _looks(j).InfoVal(j)
                    .InfoMaxVal(j) = _looks(j).InfoMaxVal(j)
                Next j
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                ' At the last look the observed counts are final and the fraction is 1, and
                ' because InfoVal and InfoMaxVal pass the same arguments to TPInfoN they come out
                ' equal.
                .InfoPropsAct(_looks(0).NumStages) = 1.0#
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = TPInfoN(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = TPInfoN(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
            Else
                ' Otherwise the last look copies the plan in the same way as the other looks not
                ' yet reached.
                For j = 1 To _looks(0).NumStages
                    .N1(j) = _looks(0).N1(j)
                    .N2(j) = _looks(0).N2(j)
                    .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(j) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(j) = TPInfoN(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                    .InfoMaxVal(j) = TPInfoN(.Sig1K(j), .Sig2K(j), .FinalN1(j), .FinalN2(j))
                    .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                Next j
            End If
        End With
    End Sub

    ''' <summary>
    ''' Makes the current interim look the applied stage and sets NumStagesFinal to it for looks 0
    ''' through _lookCount, so the design ends at this look.
    ''' </summary>
    Private Sub SetFinalStages()
        _appliedStage = _interimStage
        Dim j As Integer
        For j = 0 To _lookCount
            _looks(j).NumStagesFinal = _interimStage
        Next j
    End Sub

End Class
End Namespace
