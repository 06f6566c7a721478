' Builds per-test spending tables, effective boundaries, nominal alpha and cumulative power for a
' group sequential design, and supplies the grid-based numerical steps used to carry a density
' from one look to the next. ApplyDualSpendingTablesStage walks every test and every delta. It
' fills cumulative spending in the parallel Look and hklook arrays, then either hands the delta to
' RunSpendingSearchMirror or derives boundaries from entered z values, and finally derives
' AlphaNom and PowerSpend. IntegrateStageDensity, EvaluateBoundaryIntegral, SolveBoundaryRoot and
' IntegrateTrapezoid share one grid convention: NumPoints+1 equally spaced points from the lower
' to the upper bound, stored from index 1. ParseSpendingFunction turns panel values into a
' SpendingFnType record.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Module PowerBoundaryTools

        ''' <summary>
        ''' Look and hklook are parallel arrays indexed by test, and index 0 acts as the template
        ''' whose delta and search settings the other tests take. AdjBnd(TestId) is the number of
        ''' looks already spent for that test. Every per-stage array is used from index 1 to
        ''' NumStages, and index 0 serves as the value before the first look. All results are
        ''' written in place into both arrays.
        ''' </summary>
        Public Sub ApplyDualSpendingTablesStage(ByRef TestDirection As Integer, ByRef Look() As GroupSequentialModule.LookType, ByRef hklook() As GroupSequentialModule.LookType, ByRef AdjBnd() As Integer, ByRef pnlform As ZENDEZO.PanelFrm)

            Dim UpTo As Integer
            Dim StartStage As Integer
            Dim EndStage As Integer
            Dim TestId As Integer
            Dim SpentLook As Integer
            Dim Flag_Skipped As Integer
            Dim Istage As Integer
            Dim I1 As Integer
            Dim j As Integer
            Dim i As Integer
            Dim ISeq As Integer
            Dim NumIter As Integer
            Dim AdjLook() As Double
            Dim LookHKAdj() As Double
            Dim temp() As Double
            Dim Beta As Double
            Dim Prob As Double
            Dim SumPDBeta As Double
            Dim Spent As Double
            '
            'Define (time) spent point and drift for each test
            '
            UpTo = Look(0).NumStages
            ' The loop runs from 0 through NumStagesData inclusive, so Look, hklook and AdjBnd
            ' need NumStagesData+1 entries.
            StartStage = 0
            EndStage = Look(0).NumStagesData
            For TestId = StartStage To EndStage
                SpentLook = AdjBnd(TestId)
                ' Cloning gives AdjLook its own copy of the information fractions, so writes
                ' through AdjLook do not reach Look(TestId).InfoPropsAct.
                AdjLook = Look(TestId).InfoPropsAct.Clone()
                ' Sized 0..NumStages and never filled here, so the search routine receives an
                ' all-zero array.
                LookHKAdj = New Double(Look(0).NumStages) {}

                ' Spending tables are built only when this test's BoundarySpec is 0; otherwise the
                ' test goes straight to the delta setup.
                If Look(TestId).BE.BoundarySpec = 0 Then

                    For Istage = 1 To Look(0).NumStages

                        Look(TestId).BE.LoSpentCum(Istage) = ComputeSpendingFraction(Look(TestId).BE.FuncId, Look(0).Sides, Look(TestId).TestAlpha, AdjLook(Istage), Look(TestId).BE.FuncParm, Look(TestId).BE.FuncCustom(Istage))

                        If Istage < Look(0).NumStages Then
                            Look(TestId).BE.LoSpentCum(Istage) = 0
                        End If
                        '
                        ' Ensure righmost bound of skip is same as leftmost bound of action
                        '
                        If hklook(TestId).BE.NumSkipped > 0 Then

                            ' A skipped stage repeats the previous cumulative value, so it spends
                            ' nothing, and a skipped first stage gets 0. With Skipped = {2},
                            ' LoSpentCum(2) equals LoSpentCum(1).
                            Flag_Skipped = 0
                            For I1 = 1 To hklook(TestId).BE.NumSkipped
                                If Istage = hklook(TestId).BE.Skipped(I1) Then
                                    Flag_Skipped = 1
                                    Exit For
                                End If
                            Next

                            If Flag_Skipped = 1 Then
                                If Istage > 1 Then
                                    hklook(TestId).BE.LoSpentCum(Istage) = hklook(TestId).BE.LoSpentCum(Istage - 1)
                                Else : hklook(TestId).BE.LoSpentCum(Istage) = 0
                                End If
                            Else : hklook(TestId).BE.LoSpentCum(Istage) = ComputeSpendingFraction(hklook(TestId).BE.FuncId, hklook(0).Sides, hklook(TestId).TestAlpha, AdjLook(Istage), hklook(TestId).BE.FuncParm, hklook(TestId).BE.FuncCustom(Istage))
                            End If
                        Else
                            hklook(TestId).BE.LoSpentCum(Istage) = ComputeSpendingFraction(hklook(TestId).BE.FuncId, hklook(0).Sides, hklook(TestId).TestAlpha, AdjLook(Istage), hklook(TestId).BE.FuncParm, hklook(TestId).BE.FuncCustom(Istage))
                        End If
                    Next
                    ' The unscaled hklook values are copied first because the rescaling loop below
                    ' overwrites entries in place but still needs each previous stage's original
                    ' value.
                    If SpentLook > 0 Then
                        ReDim temp(Look(0).NumStages)
                        For j = 1 To Look(0).NumStages
                            temp(j) = hklook(TestId).BE.LoSpentCum(j)
                        Next
                    End If
                    If SpentLook > 0 Then
                        For j = 1 To Look(0).NumStages
                            If j <= SpentLook Then hklook(TestId).BE.LoSpentCum(j) = 0

                            If j > SpentLook And j < Look(0).NumStages Then
                                ' Looks up to SpentLook are zeroed, and each later increment is
                                ' stretched so the sequence still ends at the untouched final
                                ' value: new(j) = new(j-1) + (orig(j) - orig(j-1)) * (final -
                                ' new(j-1)) / (final - orig(j-1)). Example: 3 stages, SpentLook 1,
                                ' orig 0.01, 0.02, 0.025 gives 0, 0.01*0.025/0.015 = 0.016667,
                                ' 0.025. Only hklook is rescaled.
                                hklook(TestId).BE.LoSpentCum(j) = hklook(TestId).BE.LoSpentCum(j - 1) + (hklook(TestId).BE.LoSpentCum(j) - temp(j - 1)) * (hklook(TestId).BE.LoSpentCum(Look(0).NumStages) - hklook(TestId).BE.LoSpentCum(j - 1)) / (hklook(TestId).BE.LoSpentCum(Look(0).NumStages) - temp(j - 1))
                            End If
                        Next
                    End If
                    For j = 1 To Look(0).NumStages
                        ' Mode 0 calls pair a value with the final cumulative value at UpTo, and
                        ' mode 1 calls pair it with the previous stage. At j = 1 the previous
                        ' stage is index 0.
                        ComputeChangeMeasure(0, Look(TestId).BE.LoSpentPctCum(j), Look(TestId).BE.LoSpentCum(j), Look(TestId).BE.LoSpentCum(UpTo))
                        ComputeChangeMeasure(1, Look(TestId).BE.LoSpentInc(j), Look(TestId).BE.LoSpentCum(j), Look(TestId).BE.LoSpentCum(j - 1))
                        ComputeChangeMeasure(0, Look(TestId).BE.LoSpentPctInc(j), Look(TestId).BE.LoSpentInc(j), Look(TestId).BE.LoSpentCum(UpTo))
                        ComputeChangeMeasure(0, hklook(TestId).BE.LoSpentPctCum(j), hklook(TestId).BE.LoSpentCum(j), hklook(TestId).BE.LoSpentCum(UpTo))
                        ComputeChangeMeasure(1, hklook(TestId).BE.LoSpentInc(j), hklook(TestId).BE.LoSpentCum(j), hklook(TestId).BE.LoSpentCum(j - 1))
                        ComputeChangeMeasure(0, hklook(TestId).BE.LoSpentPctInc(j), hklook(TestId).BE.LoSpentInc(j), hklook(TestId).BE.LoSpentCum(UpTo))
                    Next
                End If

                ' Other tests take test 0's delta count and report id. ReDim without Preserve
                ' discards any Del entries they held before.
                If TestId > 0 Then
                    Look(TestId).NumDels = Look(0).NumDels
                    Look(TestId).iDelRptId = Look(0).iDelRptId
                    ReDim Look(TestId).Del(Look(TestId).NumDels)

                    hklook(TestId).NumDels = hklook(0).NumDels
                    hklook(TestId).iDelRptId = hklook(0).iDelRptId
                    ReDim hklook(TestId).Del(hklook(TestId).NumDels)
                End If

                For i = 1 To Look(0).NumDels

                    'Put these plugs so that they can display on monitor

                    If TestId > 0 Then
                        ' These test-level copies do not depend on i, so they repeat unchanged on
                        ' every delta.
                        Look(TestId).Drift = Look(0).Drift
                        Look(TestId).NumDels = Look(0).NumDels
                        hklook(TestId).Drift = hklook(0).Drift
                        hklook(TestId).NumDels = hklook(0).NumDels
                    End If

                    If TestId > 0 Then
                        Look(TestId).Del(i).Drift = Look(0).Del(i).Drift
                        Look(TestId).Del(i).Delta = Look(0).Del(i).Delta
                        hklook(TestId).Del(i).Drift = hklook(0).Del(i).Drift
                        hklook(TestId).Del(i).Delta = hklook(0).Del(i).Delta
                    End If

                    ' ReDim without Preserve clears these arrays for every test, test 0 included,
                    ' and sizes them 0..NumStages. hklook gets only PD, QPos and QNeg.
                    ReDim Look(TestId).Del(i).PD(Look(0).NumStages)
                    ReDim Look(TestId).Del(i).PD_Beta(Look(0).NumStages)
                    ReDim Look(TestId).Del(i).QPos(Look(0).NumStages)
                    ReDim Look(TestId).Del(i).QNeg(Look(0).NumStages)
                    ReDim Look(TestId).Del(i).EffBndLow(Look(0).NumStages)
                    ReDim Look(TestId).Del(i).EffBndUp(Look(0).NumStages)


                    ReDim hklook(TestId).Del(i).PD(hklook(0).NumStages)
                    ReDim hklook(TestId).Del(i).QPos(hklook(0).NumStages)
                    ReDim hklook(TestId).Del(i).QNeg(hklook(0).NumStages)

                    ' The search inputs are reset for every delta, so each delta starts from the
                    ' same starting point and iteration limit.
                    Beta = -1.7E+308
                    NumIter = 200
                    Prob = 0
                    SumPDBeta = 0
                    If Look(0).BE.BoundarySpec = 0 Then

                        ' The search receives test 0's settings for both arrays plus this delta's
                        ' drift, with tolerances 1e-11 and 1e-7. It writes into
                        ' Look(TestId).Del(i) only, and the hklook Del arrays are not passed.
                        Call RunSpendingSearchMirror(3, Look(0).NumStages, hklook(0).BE.NumSkipped, hklook(0).BE.Skipped, Look(0).BE.FuncId, Look(0).BE.FuncParm, Look(0).BE.FuncCustom, hklook(0).BE.FuncId, hklook(0).BE.FuncParm, hklook(0).BE.FuncCustom,
                                          0, Beta, NumIter, Look(0).TestAlpha, Prob, hklook(0).BFE.ErrorLevel, Spent, SpentLook, Look(0).Sides, SumPDBeta, Look(TestId).Del(i).Drift, hklook(0).BFE.Binding, AdjLook, LookHKAdj, Look(TestId).Del(i).EffBndLow, Look(TestId).Del(i).EffBndUp, Look(TestId).Del(i).PD,
                                          Look(TestId).Del(i).PD_Beta, Look(TestId).Del(i).QPos, Look(TestId).Del(i).QNeg, 0.00000000001, 0.0000001, pnlform)

                    Else

                        ' This branch builds boundaries directly from the entered z values rather
                        ' than from a spending search.
                        For ISeq = 1 To Look(0).NumStages
                            Flag_Skipped = 0
                            If Look(0).BE.NumSkipped > 0 Then
                                For I1 = 1 To Look(0).BE.NumSkipped
                                    If ISeq = Look(0).BE.Skipped(I1) Then
                                        Flag_Skipped = 1
                                        Exit For
                                    End If
                                Next
                            End If

                            ' The upper bound is pinned at plus or minus 10 standard units, a
                            ' value a normal statistic practically never crosses.
                            If TestDirection = 1 Then Look(TestId).Del(i).EffBndUp(ISeq) = 10 Else Look(TestId).Del(i).EffBndUp(ISeq) = -10

                            Flag_Skipped = 0
                            ' Looks already spent get the same far-away value on the lower side,
                            ' so they cannot end the trial.
                            If SpentLook > 0 And ISeq <= SpentLook Then
                                If TestDirection = 1 Then Look(TestId).Del(i).EffBndLow(ISeq) = -10 Else Look(TestId).Del(i).EffBndLow(ISeq) = 10
                            Else
                                If hklook(0).BE.NumSkipped > 0 Then

                                    For I1 = 1 To hklook(0).BE.NumSkipped
                                        If ISeq = hklook(0).BE.Skipped(I1) Then
                                            Flag_Skipped = 1
                                            Exit For
                                        End If
                                    Next

                                End If
                                ' For TestDirection 1 the values come from BFE, otherwise from
                                ' BFH. In case 0 the sign follows the final-stage entry: with
                                ' direction 1 and a final entry of -2.0, every stage is negated.
                                ' AlternativeHypoHold values outside 0-2 leave EffBndLow at its
                                ' ReDim zero.
                                If Flag_Skipped = 0 Then
                                    If TestDirection = 1 Then
                                        Select Case Look(0).AlternativeHypoHold
                                            Case 0
                                                If hklook(0).BFE.ZsEntered(Look(0).NumStages) > 0 Then
                                                    Look(TestId).Del(i).EffBndLow(ISeq) = hklook(0).BFE.ZsEntered(ISeq)
                                                Else
                                                    Look(TestId).Del(i).EffBndLow(ISeq) = -hklook(0).BFE.ZsEntered(ISeq)
                                                End If
                                            Case 1
                                                Look(TestId).Del(i).EffBndLow(ISeq) = -hklook(0).BFE.ZsEntered(ISeq)
                                            Case 2
                                                Look(TestId).Del(i).EffBndLow(ISeq) = hklook(0).BFE.ZsEntered(ISeq)
                                        End Select
                                    Else
                                        Select Case Look(0).AlternativeHypoHold
                                            Case 0
                                                If hklook(0).BFH.ZsEntered(Look(0).NumStages) < 0 Then
                                                    Look(TestId).Del(i).EffBndLow(ISeq) = hklook(0).BFH.ZsEntered(ISeq)
                                                Else
                                                    Look(TestId).Del(i).EffBndLow(ISeq) = -hklook(0).BFH.ZsEntered(ISeq)
                                                End If
                                            Case 1
                                                Look(TestId).Del(i).EffBndLow(ISeq) = hklook(0).BFH.ZsEntered(ISeq)
                                            Case 2
                                                Look(TestId).Del(i).EffBndLow(ISeq) = -hklook(0).BFH.ZsEntered(ISeq)

                                        End Select
                                    End If
                                Else
                                    ' Stages that hklook(0) lists as skipped get the far-away
                                    ' bound, so no stop is possible there.
                                    If TestDirection = 1 Then
                                        Look(TestId).Del(i).EffBndLow(ISeq) = -10
                                    Else
                                        Look(TestId).Del(i).EffBndLow(ISeq) = 10
                                    End If
                                End If
                            End If
                        Next

                        ' At the last look both bounds coincide, giving a single critical value.
                        Look(TestId).Del(i).EffBndUp(Look(0).NumStages) = Look(TestId).Del(i).EffBndLow(Look(0).NumStages)

                    End If

                    ' These arrays are reallocated on every delta, so values from an earlier pass
                    ' do not carry over.
                    ReDim Look(TestId).Del(i).PowerSpend(Look(0).NumStages)
                    ReDim Look(TestId).Del(i).AlphaNom(Look(0).NumStages)
                    ReDim hklook(TestId).Del(i).PowerSpend(hklook(0).NumStages)
                    ReDim hklook(TestId).Del(i).AlphaNom(hklook(0).NumStages)

                    For ISeq = 1 To Look(0).NumStages
                        ' This selects on AlternativeHypo, not the AlternativeHypoHold used for
                        ' the boundaries. Case 0 adds both tails: EffBndUp = 10 adds about 0, and
                        ' |EffBndLow| = 1.96 adds about 0.025. Case 1 keeps only the lower-bound
                        ' tail and case 2 only the upper.
                        Select Case Look(0).AlternativeHypo
                            Case 0
                                Look(TestId).Del(i).AlphaNom(ISeq) = 1.0 - DistributionFunctions.NormalCdf(Look(TestId).Del(i).EffBndUp(ISeq)) + 1.0 - DistributionFunctions.NormalCdf(Math.Abs(Look(TestId).Del(i).EffBndLow(ISeq)))
                            Case 1
                                Look(TestId).Del(i).AlphaNom(ISeq) = 1.0 - DistributionFunctions.NormalCdf(Math.Abs(Look(TestId).Del(i).EffBndLow(ISeq)))
                            Case 2
                                Look(TestId).Del(i).AlphaNom(ISeq) = 1.0 - DistributionFunctions.NormalCdf(Look(TestId).Del(i).EffBndUp(ISeq))
                        End Select

                        ' Power accumulates QPos+QNeg across stages only in the search branch.
                        ' Stage values 0.1 and 0.2 give 0.1 and 0.3. In the entered-z branch
                        ' PowerSpend stays zero.
                        If Look(0).BE.BoundarySpec = 0 Then
                            If ISeq = 1 Then
                                Look(TestId).Del(i).PowerSpend(ISeq) = Look(TestId).Del(i).QPos(ISeq) + Look(TestId).Del(i).QNeg(ISeq)
                            Else
                                Look(TestId).Del(i).PowerSpend(ISeq) = Look(TestId).Del(i).PowerSpend(ISeq - 1) + Look(TestId).Del(i).QPos(ISeq) + Look(TestId).Del(i).QNeg(ISeq)
                            End If
                        End If
                    Next
                Next
            Next
        End Sub

        ''' <summary>
        ''' Carries the grid density from look Stage-1 to look Stage. Each point of the new grid,
        ''' NumPoints(Stage)+1 equally spaced values over [LowBnd(Stage), UpBnd(Stage)], is obtained
        ''' by integrating the old density with IntegrateSpendingDensity. With bounds -2 and 2 and 4
        ''' points, the grid is -2, -1, 0, 1, 2. Density is overwritten in place, so it must hold at
        ''' least NumPoints(Stage)+1 entries after index 0, and Stage must be at least 1.
        ''' </summary>
        Public Sub IntegrateStageDensity(ByRef LowBnd() As Double, ByRef UpBnd() As Double, ByRef Stage As Integer, ByRef Theta As Double, ByRef Target As Double, ByRef Density() As Double, ByRef NumPoints() As Integer)
            Dim Z As Double
            Dim StepCur As Double
            Dim StepPrev As Double
            Dim k As Integer
            ' A separate buffer keeps every new point computed from the old density only; writing
            ' into Density inside the first loop would mix the two looks.
            Dim NewDensity(NumPoints(Stage) + 1) As Double

            StepCur = (UpBnd(Stage) - LowBnd(Stage)) / NumPoints(Stage)
            StepPrev = (UpBnd(Stage - 1) - LowBnd(Stage - 1)) / NumPoints(Stage - 1)
            For k = 1 To NumPoints(Stage) + 1
                Z = LowBnd(Stage) + StepCur * (k - 1)
                NewDensity(k) = IntegrateSpendingDensity(Density, NumPoints(Stage - 1), LowBnd(Stage - 1), UpBnd(Stage - 1), StepPrev, Z, Theta)
            Next
            For k = 1 To NumPoints(Stage) + 1
                Density(k) = NewDensity(k)
            Next
        End Sub

        ''' <summary>
        ''' Uses the trapezoid rule to integrate Density(z) * (1 - Phi((Bound - z)/Scale)) over the
        ''' previous grid. At Bound = z with Scale 1 the factor is 0.5. For a nonnegative density
        ''' the result does not rise as Bound rises, which SolveBoundaryRoot depends on.
        ''' </summary>
        Public Function EvaluateBoundaryIntegral(ByRef Bound As Double, ByRef Density() As Double, ByRef NumPoints As Integer, ByRef Lower As Double, ByRef Upper As Double, ByRef Drift As Double, ByRef Scale As Double, ByRef Flag As Integer) As Double
            Dim Values(NumPoints + 1) As Double
            Dim Z As Double
            Dim StepSize As Double = (Upper - Lower) / NumPoints
            Dim k As Integer
            Dim Area As Double

            For k = 1 To NumPoints + 1
                Z = Lower + StepSize * (k - 1)
                Values(k) = Density(k) * (1.0 - DistributionFunctions.NormalCdf((Bound - Z) / Scale))
            Next
            IntegrateTrapezoid(Values, NumPoints, StepSize, Area)
            Return Area
        End Function

        ''' <summary>
        ''' Fills square-root information per stage: IncSqrtInfo(k) = sqrt(Info(k) - Info(k-1)) and
        ''' CumSqrtInfo(k) = sqrt(Info(k)). Info = 1, 3 gives increments 1 and 1.414 and cumulative
        ''' values 1 and 1.732. A decreasing Info yields NaN from Math.Sqrt. If NumStages is below
        ''' 1, only stage 1 is set.
        ''' </summary>
        Public Sub ComputeSqrtInformation(ByRef NumStages As Integer, ByRef Info() As Double, ByRef IncSqrtInfo() As Double, ByRef CumSqrtInfo() As Double)
            Dim k As Integer

            IncSqrtInfo(1) = Math.Sqrt(Info(1))
            CumSqrtInfo(1) = IncSqrtInfo(1)
            For k = 1 To NumStages
                If k = 1 Then
                    IncSqrtInfo(k) = Math.Sqrt(Info(k))
                Else
                    IncSqrtInfo(k) = Math.Sqrt(Info(k) - Info(k - 1))
                End If
                CumSqrtInfo(k) = Math.Sqrt(Info(k))
            Next
        End Sub

        ''' <summary>
        ''' Searches for UpBnd(Stage) so that the boundary integral over the stage Stage-1 grid
        ''' equals Target within 1e-7. The search starts at UpBnd(Stage-1). Each pass divides the
        ''' step by 10 (first 1, then 0.1, 0.01 and so on) and walks up to 50 steps toward the
        ''' target. Continue Do restarts with a finer step once the value crosses. If 50 steps never
        ''' cross, the loop exits and UpBnd(Stage) keeps its prior value.
        ''' </summary>
        Public Sub SolveBoundaryRoot(ByRef Density() As Double, ByRef NumPoints() As Integer, ByRef Stage As Integer, ByRef Drift As Double, ByRef Target As Double, ByRef Scale As Double, ByRef LowBnd() As Double, ByRef UpBnd() As Double, ByRef Flag As Integer)
            Dim StepSize As Double
            Dim Tolerance As Double = 0.0000001
            Dim Iter As Integer
            Dim Value As Double
            Dim Bound As Double

            StepSize = 10
            Bound = UpBnd(Stage - 1)
            Value = EvaluateBoundaryIntegral(Bound, Density, NumPoints(Stage - 1), LowBnd(Stage - 1), UpBnd(Stage - 1), Drift, Scale, Flag)
            Do
                If Math.Abs(Value - Target) <= Tolerance Then
                    UpBnd(Stage) = Bound
                    Exit Sub
                End If
                ' A value above target means the bound is too low, so it moves up. After it
                ' crosses, the value lies below target and the next, finer pass moves back down.
                If Value > Target + Tolerance Then
                    StepSize = StepSize / 10
                    For Iter = 1 To 50
                        Bound = Bound + StepSize
                        Value = EvaluateBoundaryIntegral(Bound, Density, NumPoints(Stage - 1), LowBnd(Stage - 1), UpBnd(Stage - 1), Drift, Scale, Flag)
                        If Value <= Target + Tolerance Then Continue Do
                    Next
                ElseIf Value < Target - Tolerance Then
                    StepSize = StepSize / 10
                    For Iter = 1 To 50
                        Bound = Bound - StepSize
                        Value = EvaluateBoundaryIntegral(Bound, Density, NumPoints(Stage - 1), LowBnd(Stage - 1), UpBnd(Stage - 1), Drift, Scale, Flag)
                        If Value >= Target - Tolerance Then Continue Do
                    Next
                End If
                Exit Do
            Loop
        End Sub

        ''' <summary>
        ''' Standard trapezoid rule over Values(1..NumPoints+1): h/2 * (first + last + 2 *
        ''' interior). Values 1, 2, 3 with h 0.5 give 0.25 * 8 = 2.
        ''' </summary>
        Public Sub IntegrateTrapezoid(ByRef Values() As Double, ByRef NumPoints As Integer, ByRef StepSize As Double, ByRef Result As Double)
            Dim k As Integer
            Dim Sum As Double = Values(1) + Values(NumPoints + 1)

            For k = 2 To NumPoints
                Sum = Sum + Values(k) + Values(k)
            Next
            Result = StepSize / 2.0 * Sum
        End Sub

        ''' <summary>
        ''' Reads the first entry V(0) of each panel object into NewSpendingFn. The parameter, the
        ''' display name from resources, the skip list, and binding and direction settings all
        ''' depend on FuncId and BoundaryType. errmsg is set only by the skip-list parsing.
        ''' </summary>
        Public Sub ParseSpendingFunction(ByVal BoundaryType As Integer, ByRef FuncIdObj As Reporting2.PanelObjType, ByRef Coeff2Obj As Reporting2.PanelObjType,
                                         ByRef Coeff5Obj As Reporting2.PanelObjType, ByRef ErrorLevelObj As Reporting2.PanelObjType, ByRef SkippedObj As Reporting2.PanelObjType,
                                         ByRef BindingObj As Reporting2.PanelObjType, ByRef KeepOverlappedObj As Reporting2.PanelObjType, ByRef TestDirection As Integer, ByRef NumStages As Integer,
                                         ByRef NewSpendingFn As GroupSequentialModule.SpendingFnType, ByRef errmsg As String)

            NewSpendingFn.NumStages = NumStages
            NewSpendingFn.BoundaryType = BoundaryType
            ' FuncId 0 takes its parameter from Coeff2Obj, 6 from Coeff5Obj, and every other id
            ' gets 0.
            NewSpendingFn.FuncId = CInt(FuncIdObj.V(0))
            Select Case NewSpendingFn.FuncId
                Case 0
                    NewSpendingFn.FuncParm = SpecialFunctions.ToDouble2(Coeff2Obj.V(0))
                Case 6
                    NewSpendingFn.FuncParm = SpecialFunctions.ToDouble2(Coeff5Obj.V(0))
                Case 1, 3, 4, 5
                    NewSpendingFn.FuncParm = 0
                Case Else
                    NewSpendingFn.FuncParm = 0
            End Select

            ' FuncId values outside 0-6 leave Name as it was.
            Select Case NewSpendingFn.FuncId
                'Do NOT change these orders because the order in the spending function
                'drop down list and the spending function in the common module must be the same
                Case 3
                    NewSpendingFn.Name = Resources.Resource1.si9_32
                Case 4
                    NewSpendingFn.Name = Resources.Resource1.si9_33
                Case 5
                    NewSpendingFn.Name = Resources.Resource1.si9_34
                Case 6
                    ' FuncParm.ToString formats with the current culture, so the decimal separator
                    ' in the name follows locale.
                    NewSpendingFn.Name = Resources.Resource1.si9_35 & NewSpendingFn.FuncParm.ToString & Resources.Resource1.si9_36
                Case 0 'a * t^2 + b * t) / (a*t + b) linear function
                    NewSpendingFn.Name = Resources.Resource1.si9_37 & NewSpendingFn.FuncParm.ToString & Resources.Resource1.si9_36
                Case 1
                    NewSpendingFn.Name = Resources.Resource1.si9_38
                Case 2
                    NewSpendingFn.Name = Resources.Resource1.si9_39
            End Select

            NewSpendingFn.TestDirection = TestDirection
            NewSpendingFn.ErrorLevel = SpecialFunctions.ToDouble2(ErrorLevelObj.V(0))
            'Sometimes array of stages to be skipped of interim analysis is specified
            Dim StmpS As String = Trim(CStr(SkippedObj.V(0)))
            Dim StmpD() As Double
            Dim NumSkip As Integer
            Dim ISkip() As Integer
            Dim I1 As Integer

            ' After Trim, the skip list is parsed only when the text is non-empty.
            If StmpS > "" Then
                ReDim StmpD(0)
                NumSkip = 0
                errmsg = ""
                ' The loop below reads the parsed numbers from StmpD(1) to StmpD(NumSkip).
                Call SeriesModule.ResolveValueSpec(StmpS, Resources.Resource1.si9_18, -1.7E+308, 1.7E+308, NumSkip, StmpD, errmsg)
                If NumSkip > 0 Then
                    ReDim ISkip(NumSkip)
                    For I1 = 1 To NumSkip
                        ' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
                        ISkip(I1) = CInt(StmpD(I1))
                    Next
                    NewSpendingFn.NumSkipped = 0
                    For I1 = 1 To NumSkip
                        ' Entries below 1 are dropped, and duplicates are kept: "0, 2, 3" yields
                        ' NumSkipped 2 with Skipped 2, 3. Skipped is not resized here, so it must
                        ' already be large enough.
                        If ISkip(I1) >= 1 Then
                            NewSpendingFn.NumSkipped = NewSpendingFn.NumSkipped + 1
                            NewSpendingFn.Skipped(NewSpendingFn.NumSkipped) = ISkip(I1)
                        End If
                    Next

                    ' The error check comes after the list is stored, so the parsed stages remain
                    ' on exit. Exiting also skips the BoundaryType block, leaving TestDirection at
                    ' its raw value.
                    If errmsg > "" Then
                        errmsg = Resources.Resource1.si9_40
                        Exit Sub
                    End If
                End If
            End If

            ' Types 0, 1 and 3 recode TestDirection 1 to 0 and anything else to 1. Type 2 keeps 1,
            ' maps 2 to 0 and anything else to 1. Types 0 and 1 force Binding and KeepOverlapped
            ' to 0, while types 2 and 3 read them from the panel. Any other BoundaryType leaves
            ' the raw direction and Binding unchanged.
            Select Case NewSpendingFn.BoundaryType
                Case 0
                    'Pocock or O'Brien-Flemning boundary
                    NewSpendingFn.Binding = 0
                    NewSpendingFn.KeepOverlapped = 0
                    Select Case TestDirection
                        Case 1
                            NewSpendingFn.TestDirection = 0
                        Case 2
                            NewSpendingFn.TestDirection = 1
                        Case Else
                            NewSpendingFn.TestDirection = 1
                    End Select

                Case 1
                    'Haybittle-Peto boundary
                    NewSpendingFn.Binding = 0
                    NewSpendingFn.KeepOverlapped = 0
                    Select Case TestDirection
                        Case 1
                            NewSpendingFn.TestDirection = 0
                        Case 2
                            NewSpendingFn.TestDirection = 1
                        Case Else
                            NewSpendingFn.TestDirection = 1
                    End Select

                Case 2
                    '
                    ' User-specified boundary: binding implies negative lower limits for positive-going boundary in 1-sided tests.
                    ' Overlap in the two-sided Lan-Wittes boundary can be avoided by upping futility limits to current alternative.
                    '
                    NewSpendingFn.Binding = CInt(SpecialFunctions.ToDouble2(BindingObj.V(0)))
                    NewSpendingFn.KeepOverlapped = CInt(SpecialFunctions.ToDouble2(KeepOverlappedObj.V(0)))
                    Select Case TestDirection
                        Case 1
                            NewSpendingFn.TestDirection = 1
                        Case 2
                            NewSpendingFn.TestDirection = 0
                        Case Else
                            NewSpendingFn.TestDirection = 1
                    End Select

                Case 3
                    '
                    ' Initial estimate of user specified boundary
                    '
                    NewSpendingFn.Binding = CInt(SpecialFunctions.ToDouble2(BindingObj.V(0)))
                    NewSpendingFn.KeepOverlapped = CInt(SpecialFunctions.ToDouble2(KeepOverlappedObj.V(0)))
                    Select Case TestDirection
                        Case 1
                            NewSpendingFn.TestDirection = 0
                        Case 2
                            NewSpendingFn.TestDirection = 1
                        Case Else
                            NewSpendingFn.TestDirection = 1
                    End Select

            End Select

        End Sub
    End Module
End Namespace
