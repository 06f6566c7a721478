' Derives per-look sample sizes and information for a two-arm group sequential design kept in the
' _looks array, where element 0 holds the planned design and elements 1 to NumStages hold each
' look. ComputeStageInfo turns recorded or planned per-arm counts into cumulative totals and fills
' the percent and information arrays in MeanResults. ComputeStageProperties then reads those
' cumulative counts to rebuild each look's table of sizes, information and information
' proportions, observed up to the look and projected after it. ResetFinalStages makes Pivot the
' final stage.
Option Strict Off
Option Explicit On

Imports Reporting.GroupSequentialModule

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps
	
	Private Sub ComputeStageInfo()
		Dim PrevN1 As Double
		Dim PrevN2 As Double
        Dim Stg As Integer
		Dim N1, N2 As Double
		Dim Sig1, Sig2, Dum1, Dum2 As Double
		
		PrevN1 = 0
		PrevN2 = 0

        For Stg = 1 To _looks(0).NumStages
            N1 = _looks(0).N1In(Stg)
            N2 = _looks(0).N2In(Stg)

            ' A recorded count above zero is taken as that arm's cumulative total; otherwise the
            ' planned increment is added to the running total. Example: planned increments of 20
            ' with look 2 recording 45 and look 3 unrecorded give 20, 45 and 65.
            If _looks(Stg).M1.N > 0 Then
                PrevN1 = _looks(Stg).M1.N
            Else
                PrevN1 = PrevN1 + N1
            End If

            If _looks(Stg).M2.N > 0 Then
                PrevN2 = _looks(Stg).M2.N
            Else
                PrevN2 = PrevN2 + N2
            End If

            ' Writing the totals back over M1.N and M2.N means a repeat call finds every look
            ' already recorded; Dif.N is the combined total.
            _looks(Stg).M1.N = PrevN1
            _looks(Stg).M2.N = PrevN2
            _looks(Stg).Dif.N = PrevN1 + PrevN2
        Next Stg
		
		' ReDim without Preserve sizes each array 0 to NumStages and clears it; index 0 is not
		' filled below.
		ReDim MeanResults.PctN(_looks(0).NumStages)
		ReDim MeanResults.Sigma1(_looks(0).NumStages)
		ReDim MeanResults.Sigma2(_looks(0).NumStages)
		ReDim MeanResults.Info(_looks(0).NumStages)
		
		' Percentages are taken against the last look's combined total, so that total must be
		' positive.
		If _looks(_looks(0).NumStages).Dif.N > 0 Then
			For Stg = 1 To _looks(0).NumStages
				' Example: combined totals of 50, 100 and 200 give 25, 50 and 100 percent.
				MeanResults.PctN(Stg) = _looks(Stg).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100
				
				Sig1 = MeanResults.Sigma1(Stg)
				' A sigma that is not positive is replaced by 1, keeping the variance terms
				' positive.
				If Sig1 <= 0 Then Sig1 = 1
				
				Sig2 = MeanResults.Sigma2(Stg)
				If Sig2 <= 0 Then Sig2 = 1
				
				MeanResults.Info(Stg) = 0
				' Info is n1*n2 / (n2*s1^2 + n1*s2^2), the reciprocal of s1^2/n1 + s2^2/n2; with
				' unit sigmas and 50 per arm it is 2500/100 = 25.
				Dum1 = _looks(Stg).M1.N * _looks(Stg).M2.N
				Dum2 = _looks(Stg).M2.N * Sig1 * Sig1 + _looks(Stg).M1.N * Sig2 * Sig2
				
				' A zero denominator, as when both counts are zero, leaves the info at 0.
				If Dum2 > 0 Then
					MeanResults.Info(Stg) = Dum1 / Dum2
				Else
					MeanResults.Info(Stg) = 0
				End If
				
			Next Stg
		Else
			For Stg = 1 To _looks(0).NumStages
				' With no subjects the looks are spaced evenly: three stages give 33.3, 66.7 and
				' 100.
				MeanResults.PctN(Stg) = Stg / _looks(0).NumStages * 100
				MeanResults.Info(Stg) = 0 'Zero info when dif.n = 0
			Next Stg
		End If
	End Sub
	
	''' <summary>
	''' Expects M1.N and M2.N to hold the cumulative counts from ComputeStageInfo, and
	''' _looks(0).InfoPropsAct the planned proportions; element 0 is filled first because the later
	''' tables copy from it.
	''' </summary>
	Private Sub ComputeStageProperties()
        Dim Ratio As Double, Stg As Integer, Stg2 As Integer
        Dim PropStg, PropLast, PropThis, PropThisLast As Double

        With _looks(0)
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)

            For Stg = 1 To _looks(0).NumStages
                ' Planned cumulative size is the maximum size in index 0 scaled by the planned
                ' information proportion.
                _looks(0).N1(Stg) = _looks(0).N1(0) * _looks(0).InfoPropsAct(Stg)
                _looks(0).N2(Stg) = _looks(0).N2(0) * _looks(0).InfoPropsAct(Stg)
                _looks(0).InfoMaxVal(Stg) = RENLEVO.CalcInfoVal(_looks(0).Sig1K(Stg), _looks(0).Sig2K(Stg), _looks(0).N1(0), _looks(0).N2(0), MeanResults.VarEstType)
                _looks(0).InfoVal(Stg) = _looks(0).InfoPropsAct(Stg) * _looks(0).InfoMaxVal(Stg)
            Next Stg
            _looks(0).InfoMaxVal(0) = _looks(0).InfoMaxVal(_looks(0).NumStages)
        End With

        'Recreate final table
        Ratio = _looks(0).N1(0) / _looks(0).N2(0)

        ' Each interim look gets its own table across all stages; the last look is rebuilt
        ' separately below.
        For Stg2 = 1 To _looks(0).NumStages - 1
            With _looks(Stg2)
                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)
                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)

                For Stg = 1 To _looks(0).NumStages
                    ' Looks up to Pivot mix observed values for stages already reached with
                    ' projections for later ones; looks past Pivot copy the planned design.
                    If (Stg2 <= Pivot) Then
                        ' Stages run in ascending order, so the entry at Stg2 is set here before
                        ' later stages read it as PropStg.
                        If (Stg <= Stg2) Then
                            .N1(Stg) = _looks(Stg).M1.N
                            .N2(Stg) = _looks(Stg).M2.N
                            .InfoVal(Stg) = RENLEVO.CalcInfoVal(.Sig1Stg(Stg), .Sig2Stg(Stg), .N1(Stg), .N2(Stg), MeanResults.VarEstType)
                            .InfoMaxVal(Stg) = _looks(0).InfoMaxVal(Stg)
                            ' Dividing FinalN1 by Ratio for FinalN2 keeps the planned allocation
                            ' between arms.
                            .FinalN1(Stg) = .InfoMaxVal(Stg) * (.Sig1K(Stg) * (1 - .Sig1K(Stg)) + .Sig2K(Stg) * (1 - .Sig2K(Stg)) * Ratio)
                            .FinalN2(Stg) = .FinalN1(Stg) / Ratio
                            .InfoPropsAct(Stg) = .InfoVal(Stg) / .InfoMaxVal(Stg)
                        Else
                            If (MeanResults.RemainLookProps = 0) Then
                                PropStg = _looks(Stg2).InfoPropsAct(Stg2)
                                PropLast = 1
                                PropThis = _looks(0).InfoPropsAct(Stg)
                                PropThisLast = _looks(0).InfoPropsAct(Stg2)
                                ' Maps the planned proportions linearly so the planned value at
                                ' Stg2 lands on the achieved one and 1 stays 1. Example: achieved
                                ' 0.4 against planned 0.5 turns a planned 0.75 into 0.4 +
                                ' 0.6*0.25/0.5 = 0.7.
                                .InfoPropsAct(Stg) = PropStg + (PropLast - PropStg) * (PropThis - PropThisLast) / (PropLast - PropThisLast)
                            Else ' Fixed proportions
                                .InfoPropsAct(Stg) = _looks(0).InfoPropsAct(Stg)
                                ' A fixed proportion is kept unless it falls below the previous
                                ' stage's value, which at Stg2 is the achieved proportion; then it
                                ' is rescaled as above.
                                If (.InfoPropsAct(Stg) < .InfoPropsAct(Stg - 1)) Then
                                    PropStg = _looks(Stg2).InfoPropsAct(Stg2)
                                    PropLast = 1
                                    PropThis = _looks(0).InfoPropsAct(Stg)
                                    PropThisLast = _looks(0).InfoPropsAct(Stg2)
                                    .InfoPropsAct(Stg) = PropStg + (PropLast - PropStg) * (PropThis - PropThisLast) / (PropLast - PropThisLast)
                                End If
                            End If
                            ' The maximum carries forward, so every projected stage of this look
                            ' reuses the planned maximum at Stg2.
                            .InfoMaxVal(Stg) = .InfoMaxVal(Stg - 1)
                            .InfoVal(Stg) = .InfoMaxVal(Stg) * .InfoPropsAct(Stg)
                            .FinalN1(Stg) = .InfoMaxVal(Stg) * (.Sig1K(Stg) * (1 - .Sig1K(Stg)) + .Sig2K(Stg) * (1 - .Sig2K(Stg)) * Ratio)
                            .FinalN2(Stg) = .FinalN1(Stg) / Ratio
                            ' Projected sizes are the final sizes times the proportion.
                            .N1(Stg) = .FinalN1(Stg) * .InfoPropsAct(Stg)
                            .N2(Stg) = .FinalN2(Stg) * .InfoPropsAct(Stg)
                        End If
                    Else
                        .N1(Stg) = _looks(0).N1(Stg)
                        .N2(Stg) = _looks(0).N2(Stg)
                        .FinalN1(Stg) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(Stg) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(Stg) = RENLEVO.CalcInfoVal(.Sig1Stg(Stg), .Sig2Stg(Stg), .N1(Stg), .N2(Stg), MeanResults.VarEstType)
                        .InfoMaxVal(Stg) = RENLEVO.CalcInfoVal(.Sig1K(Stg), .Sig2K(Stg), .FinalN1(Stg), .FinalN2(Stg), MeanResults.VarEstType)
                        .InfoPropsAct(Stg) = _looks(0).InfoPropsAct(Stg)
                    End If
                Next Stg
            End With
        Next Stg2

        'Updated for Outdated Final Stage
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

            ' When Pivot is the last stage, the final look gathers each earlier look's own-stage
            ' entries and treats its observed counts as final, with proportion 1.
            If (Pivot = _looks(0).NumStages) Then
                For Stg2 = 1 To _looks(0).NumStages - 1
                    .N1(Stg2) = _looks(Stg2).M1.N
                    .N2(Stg2) = _looks(Stg2).M2.N
                    .InfoPropsAct(Stg2) = _looks(Stg2).InfoPropsAct(Stg2)
                    .FinalN1(Stg2) = _looks(Stg2).FinalN1(Stg2)
                    .FinalN2(Stg2) = _looks(Stg2).FinalN2(Stg2)
                    .InfoVal(Stg2) = _looks(Stg2).InfoVal(Stg2)
                    .InfoMaxVal(Stg2) = _looks(Stg2).InfoMaxVal(Stg2)
                Next Stg2

                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoPropsAct(_looks(0).NumStages) = 1
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = RENLEVO.CalcInfoVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages), MeanResults.VarEstType)
                ' Same arguments as InfoVal, so the two values agree with the proportion of 1.
                .InfoMaxVal(_looks(0).NumStages) = RENLEVO.CalcInfoVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages), MeanResults.VarEstType)
            Else
                ' Otherwise the final look copies the planned design, as looks past Pivot do.
                For Stg = 1 To _looks(0).NumStages
                    .N1(Stg) = _looks(0).N1(Stg)
                    .N2(Stg) = _looks(0).N2(Stg)
                    .FinalN1(Stg) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(Stg) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(Stg) = RENLEVO.CalcInfoVal(.Sig1Stg(Stg), .Sig2Stg(Stg), .N1(Stg), .N2(Stg), MeanResults.VarEstType)
                    .InfoMaxVal(Stg) = RENLEVO.CalcInfoVal(.Sig1K(Stg), .Sig2K(Stg), .FinalN1(Stg), .FinalN2(Stg), MeanResults.VarEstType)
                    .InfoPropsAct(Stg) = _looks(0).InfoPropsAct(Stg)
                Next Stg
            End If
        End With
    End Sub

    ''' <summary>
    ''' Makes Pivot the final stage for the class and for looks 0 through Size.
    ''' </summary>
    Private Sub ResetFinalStages()
        Dim Lk As Integer

        FinalStage = Pivot
        For Lk = 0 To Size
            _looks(Lk).NumStagesFinal = Pivot
        Next Lk
    End Sub

End Class
End Namespace
