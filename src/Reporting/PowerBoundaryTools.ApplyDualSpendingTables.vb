' Builds, for each look of a group sequential design, the cumulative efficacy and futility
' spending tables and the per-drift stopping boundaries, nominal alphas and cumulative power. Look
' 0 is the template: later looks copy its drift list and are solved with look 0's spending
' settings, but each look uses its own information fractions and futility start stage. Boundaries
' come either from RunSpendingSearch, when look 0's efficacy BoundarySpec is 0, or from the Z
' values entered on look 0. All results are written back into the ByRef look arrays. Spending
' tables must be filled before the search runs for that look.
Option Strict Off
Option Explicit On


Namespace Reporting
Partial Friend Module PowerBoundaryTools
	
    ''' <summary>
    ''' Every array is indexed from 1 by stage, and look arrays from 0 to
    ''' efficacyLooks(0).NumStagesData. futilityStarts must have an entry for each look. direction
    ''' picks the sign convention for entered boundaries and for the ±10 placeholders. panel is only
    ''' handed on to RunSpendingSearch.
    ''' </summary>
    Public Sub ApplyDualSpendingTables(ByRef direction As Integer, ByRef efficacyLooks() As GroupSequentialModule.LookType, ByRef futilityLooks() As GroupSequentialModule.LookType, ByRef futilityStarts() As Integer, ByRef panel As ZENDEZO.PanelFrm)
	
        Dim startStage As Integer
        Dim stageIdx As Integer
        Dim lastLook As Integer
        Dim infoFractions() As Double
        Dim boundaryWork() As Double
        Dim originalSpent() As Double
        Dim isSkippedStage As Integer
        Dim deltaIndex As Integer
        Dim stage As Integer
        Dim lowerLimit As Double
        Dim achievedAlpha As Double
        Dim achievedPower As Double
        Dim achievedError As Double
        Dim skipIdx As Integer
        Dim maxIterations As Integer
        Dim efficacySkip As Integer
        Dim futilitySkip As Integer
        Dim look As Integer
        Dim stageCount As Integer
        Dim isSkipped As Integer
        Dim firstLook As Integer
        Dim stageNo As Integer
        Dim alphaStage As Integer
		
        ' stageCount equals NumStages and is used only to index the final cumulative spend when
        ' percentages are formed.
        stageCount = efficacyLooks(0).NumStages
		
        ' The loop bound is inclusive, so NumStagesData + 1 looks are processed, with look 0
        ' first.
        lastLook = efficacyLooks(0).NumStagesData
        firstLook = 0
		
        For look = firstLook To lastLook

            ' Stages up to startStage get no futility spending in the rescaling below, and the
            ' same value is passed to RunSpendingSearch.
            startStage = futilityStarts(look)

            ' Clone gives a separate Double array, so anything done to infoFractions later leaves
            ' the look's InfoPropsAct untouched.
            infoFractions = CType(efficacyLooks(look).InfoPropsAct.Clone, Double())
            ' Work buffer for RunSpendingSearch, sized to NumStages + 1 so it can be indexed by
            ' stage number.
            ReDim boundaryWork(efficacyLooks(0).NumStages)


            ' Spending tables are rebuilt only for looks whose efficacy boundary is
            ' spending-function based; for other looks LoSpentCum and its derived tables keep
            ' whatever they already hold.
            If efficacyLooks(look).BE.BoundarySpec = 0 Then

                For stage = 1 To efficacyLooks(0).NumStages

                    ' A skipped efficacy stage spends nothing new. Its cumulative spend repeats
                    ' the previous stage's value, or is 0 at stage 1, so the total stays
                    ' nondecreasing.
                    If efficacyLooks(look).BE.NumSkipped > 0 Then

                        isSkipped = 0
                        For efficacySkip = 1 To efficacyLooks(look).BE.NumSkipped

                            If stage = efficacyLooks(look).BE.Skipped(efficacySkip) Then

                                isSkipped = 1
                                Exit For

                            End If

                        Next efficacySkip


                        If isSkipped = 1 Then

                            If stage > 1 Then
                                efficacyLooks(look).BE.LoSpentCum(stage) = efficacyLooks(look).BE.LoSpentCum((stage - 1))
                            Else
                                efficacyLooks(look).BE.LoSpentCum(stage) = 0
                            End If

                        Else

                            ' The cumulative error spent at this stage's information fraction,
                            ' from the look's spending function, parameter and custom value for
                            ' the stage. Sides always comes from look 0.
                            efficacyLooks(look).BE.LoSpentCum(stage) = ComputeSpendingFraction(efficacyLooks(look).BE.FuncID, efficacyLooks(0).Sides, efficacyLooks(look).TestAlpha, infoFractions(stage), efficacyLooks(look).BE.FuncParm, efficacyLooks(look).BE.FuncCustom(stage))

                        End If

                    Else

                        efficacyLooks(look).BE.LoSpentCum(stage) = ComputeSpendingFraction(efficacyLooks(look).BE.FuncID, efficacyLooks(0).Sides, efficacyLooks(look).TestAlpha, infoFractions(stage), efficacyLooks(look).BE.FuncParm, efficacyLooks(look).BE.FuncCustom(stage))

                    End If

                    ' Futility spending follows the same skip rule, using the futility look's own
                    ' skipped-stage list and spending function but the same information fractions.
                    If futilityLooks(look).BE.NumSkipped > 0 Then

                        isSkipped = 0
                        For futilitySkip = 1 To futilityLooks(look).BE.NumSkipped

                            If stage = futilityLooks(look).BE.Skipped(futilitySkip) Then

                                isSkipped = 1
                                Exit For

                            End If

                        Next futilitySkip


                        If isSkipped = 1 Then

                            If stage > 1 Then
                                futilityLooks(look).BE.LoSpentCum(stage) = futilityLooks(look).BE.LoSpentCum((stage - 1))
                            Else
                                futilityLooks(look).BE.LoSpentCum(stage) = 0
                            End If

                        Else

                            futilityLooks(look).BE.LoSpentCum(stage) = ComputeSpendingFraction(futilityLooks(look).BE.FuncID, futilityLooks(0).Sides, futilityLooks(look).TestAlpha, infoFractions(stage), futilityLooks(look).BE.FuncParm, futilityLooks(look).BE.FuncCustom(stage))

                        End If

                    Else

                        futilityLooks(look).BE.LoSpentCum(stage) = ComputeSpendingFraction(futilityLooks(look).BE.FuncID, futilityLooks(0).Sides, futilityLooks(look).TestAlpha, infoFractions(stage), futilityLooks(look).BE.FuncParm, futilityLooks(look).BE.FuncCustom(stage))

                    End If

                Next stage


                ' When futility starts late, the spending up to startStage is dropped and the rest
                ' is stretched so the final cumulative total is unchanged. originalSpent keeps the
                ' unscaled curve, because the loop below overwrites LoSpentCum in place.
                If startStage > 0 Then
                    ReDim originalSpent(efficacyLooks(0).NumStages)
                    For stageIdx = 1 To efficacyLooks(0).NumStages
                        originalSpent(stageIdx) = futilityLooks(look).BE.LoSpentCum(stageIdx)
                    Next stageIdx


                    For stageIdx = 1 To efficacyLooks(0).NumStages

                        ' Stages up to and including startStage are forced to 0 cumulative
                        ' futility spend.
                        If stageIdx <= startStage Then
                            futilityLooks(look).BE.LoSpentCum(stageIdx) = 0e0
                        End If

                        ' Each middle stage takes its original increment, scaled by the share of
                        ' the total still unspent. For example, with total 0.1, original
                        ' cumulative 0.01, 0.04, 0.1 and startStage 1: stage 2 becomes 0 + (0.04 −
                        ' 0.01) × (0.1 − 0) / (0.1 − 0.01) ≈ 0.0333. The last stage stays at 0.1.
                        ' LoSpentCum(stageIdx) on the right is still the original value because it
                        ' has not been overwritten yet.
                        If stageIdx > startStage And stageIdx < efficacyLooks(0).NumStages Then
                            futilityLooks(look).BE.LoSpentCum(stageIdx) = (futilityLooks(look).BE.LoSpentCum((stageIdx - 1)) + (futilityLooks(look).BE.LoSpentCum(stageIdx) - originalSpent((stageIdx - 1))) * (futilityLooks(look).BE.LoSpentCum(efficacyLooks(0).NumStages) - futilityLooks(look).BE.LoSpentCum((stageIdx - 1))) / (futilityLooks(look).BE.LoSpentCum(efficacyLooks(0).NumStages) - originalSpent(stageIdx - 1)))
                        End If

                    Next stageIdx

                End If

                ' Derives incremental and percentage tables from the finished cumulative spend for
                ' both boundaries.
                For stageIdx = 1 To efficacyLooks(0).NumStages

                    ' Mode 0 compares a cumulative value with the final cumulative spend at
                    ' stageCount.
                    ComputeChangeMeasure(0, efficacyLooks(look).BE.LoSpentPctCum(stageIdx), efficacyLooks(look).BE.LoSpentCum(stageIdx), efficacyLooks(look).BE.LoSpentCum(stageCount))
                    ' Mode 1 works on consecutive cumulative values to give this stage's
                    ' increment. At stage 1 the previous value is read from index 0, which this
                    ' routine never writes.
                    ComputeChangeMeasure(1, efficacyLooks(look).BE.LoSpentInc(stageIdx), efficacyLooks(look).BE.LoSpentCum(stageIdx), efficacyLooks(look).BE.LoSpentCum((stageIdx - 1)))
                    ' Must run after the line above, because it reads the LoSpentInc just computed
                    ' and relates it to the final cumulative spend.
                    ComputeChangeMeasure(0, efficacyLooks(look).BE.LoSpentPctInc(stageIdx), efficacyLooks(look).BE.LoSpentInc(stageIdx), efficacyLooks(look).BE.LoSpentCum(stageCount))
                    ComputeChangeMeasure(0, futilityLooks(look).BE.LoSpentPctCum(stageIdx), futilityLooks(look).BE.LoSpentCum(stageIdx), futilityLooks(look).BE.LoSpentCum(stageCount))
                    ComputeChangeMeasure(1, futilityLooks(look).BE.LoSpentInc(stageIdx), futilityLooks(look).BE.LoSpentCum(stageIdx), futilityLooks(look).BE.LoSpentCum((stageIdx - 1)))
                    ComputeChangeMeasure(0, futilityLooks(look).BE.LoSpentPctInc(stageIdx), futilityLooks(look).BE.LoSpentInc(stageIdx), futilityLooks(look).BE.LoSpentCum(stageCount))

                Next stageIdx

            End If

            ' Later looks take look 0's drift count and report id. Because ReDim has no Preserve,
            ' their Del arrays are replaced with fresh entries before being refilled.
            If look > 0 Then
                efficacyLooks(look).NumDels = efficacyLooks(0).NumDels
                efficacyLooks(look).iDelRptId = efficacyLooks(0).iDelRptId
                ReDim efficacyLooks(look).Del(efficacyLooks(look).NumDels)
                futilityLooks(look).NumDels = futilityLooks(0).NumDels
                futilityLooks(look).iDelRptId = futilityLooks(0).iDelRptId
                ReDim futilityLooks(look).Del(futilityLooks(look).NumDels)
            End If

            ' The drift list of look 0 drives every look, so each look gets one boundary and power
            ' set per drift value of look 0.
            For deltaIndex = 1 To efficacyLooks(0).NumDels

                If look > 0 Then
                    efficacyLooks(look).Drift = efficacyLooks(0).Drift
                    efficacyLooks(look).NumDels = efficacyLooks(0).NumDels
                    futilityLooks(look).Drift = futilityLooks(0).Drift
                    futilityLooks(look).NumDels = futilityLooks(0).NumDels
                End If

                ' Copies the drift and delta of this entry from look 0, so the search below solves
                ' for the same drift at every look.
                If look > 0 Then
                    efficacyLooks(look).Del(deltaIndex).Drift = efficacyLooks(0).Del(deltaIndex).Drift
                    efficacyLooks(look).Del(deltaIndex).Delta = efficacyLooks(0).Del(deltaIndex).Delta
                    futilityLooks(look).Del(deltaIndex).Drift = futilityLooks(0).Del(deltaIndex).Drift
                    futilityLooks(look).Del(deltaIndex).Delta = futilityLooks(0).Del(deltaIndex).Delta
                End If

                ' Fresh zero-filled per-stage result arrays, sized NumStages + 1, for the search
                ' or the entered boundaries to fill.
                ReDim efficacyLooks(look).Del(deltaIndex).PD(efficacyLooks(0).NumStages)
                ReDim efficacyLooks(look).Del(deltaIndex).PD_Beta(efficacyLooks(0).NumStages)
                ReDim efficacyLooks(look).Del(deltaIndex).QPos(efficacyLooks(0).NumStages)
                ReDim efficacyLooks(look).Del(deltaIndex).QNeg(efficacyLooks(0).NumStages)
                ReDim efficacyLooks(look).Del(deltaIndex).EffBndLow(efficacyLooks(0).NumStages)
                ReDim efficacyLooks(look).Del(deltaIndex).EffBndUp(efficacyLooks(0).NumStages)

                ' Only PD, QPos and QNeg are allocated on the futility side; the boundary arrays
                ' live on the efficacy look.
                ReDim futilityLooks(look).Del(deltaIndex).PD(futilityLooks(0).NumStages)
                ReDim futilityLooks(look).Del(deltaIndex).QPos(futilityLooks(0).NumStages)
                ReDim futilityLooks(look).Del(deltaIndex).QNeg(futilityLooks(0).NumStages)

                ' The lower limit is close to the most negative Double, and the search gets at
                ' most 200 iterations. The achieved alpha and power start from 0 for each drift.
                lowerLimit = -1.7E+308
                maxIterations = 200
                achievedAlpha = 0e0
                achievedPower = 0e0

                ' This test reads look 0's BoundarySpec, while the spending-table test above reads
                ' the current look's. All settings passed to the search come from look 0, except
                ' startStage, infoFractions and the current look's drift and output arrays.
                If efficacyLooks(0).BE.BoundarySpec = 0 Then

                    ' Solves the efficacy and futility boundaries for this drift and fills
                    ' EffBndLow, EffBndUp, PD, PD_Beta, QPos and QNeg. It is given the alpha and
                    ' futility error targets and 1e-11 and 1e-7 as tolerances. Binding from look 0
                    ' is passed in as well.
                    Call RunSpendingSearch(3, efficacyLooks(0).NumStages, efficacyLooks(0).BE.NumSkipped, efficacyLooks(0).BE.Skipped, futilityLooks(0).BE.NumSkipped, futilityLooks(0).BE.Skipped, efficacyLooks(0).BE.FuncID, efficacyLooks(0).BE.FuncParm, efficacyLooks(0).BE.FuncCustom, futilityLooks(0).BE.FuncID, futilityLooks(0).BE.FuncParm, futilityLooks(0).BE.FuncCustom, 0, lowerLimit, maxIterations, efficacyLooks(0).TestAlpha, achievedAlpha, futilityLooks(0).BFE.ErrorLevel, achievedError, startStage, efficacyLooks(0).Sides, achievedPower, efficacyLooks(look).Del(deltaIndex).Drift, futilityLooks(0).BFE.Binding, infoFractions, boundaryWork, efficacyLooks(look).Del(deltaIndex).EffBndLow, efficacyLooks(look).Del(deltaIndex).EffBndUp, efficacyLooks(look).Del(deltaIndex).PD, efficacyLooks(look).Del(deltaIndex).PD_Beta, efficacyLooks(look).Del(deltaIndex).QPos, efficacyLooks(look).Del(deltaIndex).QNeg, 0.00000000001, 0.0000001, panel)

                Else

                    ' Boundaries are not searched here: each stage's upper and lower bounds come
                    ' from the Z values entered on look 0.
                    For stageNo = 1 To efficacyLooks(0).NumStages
                        isSkippedStage = 0
                        If efficacyLooks(0).BE.NumSkipped > 0 Then
                            For skipIdx = 1 To efficacyLooks(0).BE.NumSkipped
                                If stageNo = efficacyLooks(0).BE.Skipped(skipIdx) Then isSkippedStage = 1 : Exit For
                            Next skipIdx
                        End If
                        ' A skipped efficacy stage gets an upper bound of +10, or −10 when
                        ' direction is not 1, in place of an entered value.
                        If isSkippedStage = 0 Then
                            If direction = 1 Then
                                ' For direction 1 the BE entries are used. With
                                ' AlternativeHypoHold 0 their sign is flipped only when the final
                                ' stage's entry is not positive, so the last bound ends up
                                ' positive. Value 1 always negates them and value 2 uses them as
                                ' entered.
                                Select Case efficacyLooks(0).AlternativeHypoHold
                                    Case 0
                                        If efficacyLooks(0).BE.ZsEntered(efficacyLooks(0).NumStages) > 0 Then
                                            efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = efficacyLooks(0).BE.ZsEntered(stageNo)
                                        Else
                                            efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = -efficacyLooks(0).BE.ZsEntered(stageNo)
                                        End If
                                    Case 1
                                        efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = -efficacyLooks(0).BE.ZsEntered(stageNo)
                                    Case 2
                                        efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = efficacyLooks(0).BE.ZsEntered(stageNo)
                                End Select
                            Else
                                ' Otherwise the BH entries are used with the opposite convention.
                                ' Under value 0 they are negated unless the final stage's entry is
                                ' already negative, value 1 keeps them and value 2 negates them.
                                Select Case efficacyLooks(0).AlternativeHypoHold
                                    Case 0
                                        If efficacyLooks(0).BH.ZsEntered(efficacyLooks(0).NumStages) < 0 Then
                                            efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = efficacyLooks(0).BH.ZsEntered(stageNo)
                                        Else
                                            efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = -efficacyLooks(0).BH.ZsEntered(stageNo)
                                        End If
                                    Case 1
                                        efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = efficacyLooks(0).BH.ZsEntered(stageNo)
                                    Case 2
                                        efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = -efficacyLooks(0).BH.ZsEntered(stageNo)
                                End Select
                            End If
                        Else
                            If direction = 1 Then
                                efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = 10.0
                            Else
                                efficacyLooks(look).Del(deltaIndex).EffBndUp(stageNo) = -10.0
                            End If
                        End If

                        ' The flag is reset because the futility skip list is checked on its own.
                        isSkippedStage = 0
                        ' Futility stages up to startStage do not use the entered values; their
                        ' lower bound is set to -10, or to 10 when direction is not 1.
                        If startStage > 0 And stageNo <= startStage Then
                            If direction = 1 Then
                                efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = -10.0
                            Else
                                efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = 10.0
                            End If
                        Else
                            ' Past startStage, a stage on the futility skip list also gets the ±10
                            ' placeholder.
                            If futilityLooks(0).BE.NumSkipped > 0 Then
                                For skipIdx = 1 To futilityLooks(0).BE.NumSkipped
                                    If stageNo = futilityLooks(0).BE.Skipped(skipIdx) Then isSkippedStage = 1 : Exit For
                                Next skipIdx
                            End If
                            ' The same sign rules as for the upper bound are applied to the
                            ' futility entries, BFE for direction 1 and BFH otherwise.
                            If isSkippedStage = 0 Then
                                If direction = 1 Then
                                    Select Case efficacyLooks(0).AlternativeHypoHold
                                        Case 0
                                            If futilityLooks(0).BFE.ZsEntered(efficacyLooks(0).NumStages) > 0 Then
                                                efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = futilityLooks(0).BFE.ZsEntered(stageNo)
                                            Else
                                                efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = -futilityLooks(0).BFE.ZsEntered(stageNo)
                                            End If
                                        Case 1
                                            efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = -futilityLooks(0).BFE.ZsEntered(stageNo)
                                        Case 2
                                            efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = futilityLooks(0).BFE.ZsEntered(stageNo)
                                    End Select
                                Else
                                    Select Case efficacyLooks(0).AlternativeHypoHold
                                        Case 0
                                            If futilityLooks(0).BFH.ZsEntered(efficacyLooks(0).NumStages) < 0 Then
                                                efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = futilityLooks(0).BFH.ZsEntered(stageNo)
                                            Else
                                                efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = -futilityLooks(0).BFH.ZsEntered(stageNo)
                                            End If
                                        Case 1
                                            efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = futilityLooks(0).BFH.ZsEntered(stageNo)
                                        Case 2
                                            efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = -futilityLooks(0).BFH.ZsEntered(stageNo)
                                    End Select
                                End If
                            Else
                                If direction = 1 Then
                                    efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = -10.0
                                Else
                                    efficacyLooks(look).Del(deltaIndex).EffBndLow(stageNo) = 10.0
                                End If
                            End If
                        End If
                    Next stageNo

                End If


                ' Allocated for both looks on every drift. Only the efficacy side is filled below,
                ' so the futility arrays stay zero here.
                ReDim efficacyLooks(look).Del(deltaIndex).PowerSpend(efficacyLooks(0).NumStages)
                ReDim efficacyLooks(look).Del(deltaIndex).AlphaNom(efficacyLooks(0).NumStages)

                ReDim futilityLooks(look).Del(deltaIndex).PowerSpend(futilityLooks(0).NumStages)
                ReDim futilityLooks(look).Del(deltaIndex).AlphaNom(futilityLooks(0).NumStages)


                ' AlphaNom is the nominal tail probability of each stage's bound. Note that
                ' AlternativeHypo is read here, not AlternativeHypoHold.
                For alphaStage = 1 To efficacyLooks(0).NumStages

                    Select Case efficacyLooks(0).AlternativeHypo
                        Case 0
                            ' The two-sided case adds both tails: 1 − Φ(up) + 1 − Φ(|low|). For
                            ' example, with up = 1.96 and low = −1.96 this gives 0.025 + 0.025 =
                            ' 0.05.
                            efficacyLooks(look).Del(deltaIndex).AlphaNom(alphaStage) = 1e0 - DistributionFunctions.NormalCdf(efficacyLooks(look).Del(deltaIndex).EffBndUp(alphaStage)) + 1.0
                            efficacyLooks(look).Del(deltaIndex).AlphaNom(alphaStage) = efficacyLooks(look).Del(deltaIndex).AlphaNom(alphaStage) - DistributionFunctions.NormalCdf(Math.Abs(efficacyLooks(look).Del(deltaIndex).EffBndLow(alphaStage)))
                        Case 1
                            ' Case 1 uses only the lower bound's tail. Taking the absolute value
                            ' lets a negative bound give the same tail as a positive one.
                            efficacyLooks(look).Del(deltaIndex).AlphaNom(alphaStage) = 1e0 - DistributionFunctions.NormalCdf(Math.Abs(efficacyLooks(look).Del(deltaIndex).EffBndLow(alphaStage)))
                        Case 2
                            ' Case 2 uses only the upper tail, 1 − Φ(up); for example up = 1.96
                            ' gives about 0.025.
                            efficacyLooks(look).Del(deltaIndex).AlphaNom(alphaStage) = 1e0 - DistributionFunctions.NormalCdf(efficacyLooks(look).Del(deltaIndex).EffBndUp(alphaStage))
                    End Select

                    ' Cumulative power is filled only when the boundaries came from the search,
                    ' since only then are QPos and QNeg filled. With entered boundaries PowerSpend
                    ' stays zero.
                    If efficacyLooks(0).BE.BoundarySpec = 0 Then

                        If alphaStage = 1 Then
                            ' Cumulative power is the running sum of both crossing probabilities.
                            ' For example, QPos + QNeg of 0.1 at stage 1 and 0.3 at stage 2 give
                            ' PowerSpend values of 0.1 and 0.4.
                            efficacyLooks(look).Del(deltaIndex).PowerSpend(alphaStage) = (efficacyLooks(look).Del(deltaIndex).QPos(alphaStage) + efficacyLooks(look).Del(deltaIndex).QNeg(alphaStage))
                        Else
                            efficacyLooks(look).Del(deltaIndex).PowerSpend(alphaStage) = (efficacyLooks(look).Del(deltaIndex).PowerSpend((alphaStage - 1)) + efficacyLooks(look).Del(deltaIndex).QPos(alphaStage) + efficacyLooks(look).Del(deltaIndex).QNeg(alphaStage))
                        End If

                    End If

                Next alphaStage

            Next deltaIndex

        Next look


    End Sub


End Module
End Namespace
