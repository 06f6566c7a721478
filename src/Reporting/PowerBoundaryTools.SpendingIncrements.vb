' Computes alpha-spending quantities for multi-stage group-sequential boundaries, with stages and
' grid points indexed from 1. The spending routines turn each stage's information value into a
' cumulative spent amount, difference consecutive stages into per-stage increments, and zero any
' increment below MaxSpent. SolveSpendingIteration works stage by stage: stage 1 uses closed
' normal tails, and later stages weight a discretized density grid built by FillDensityGrid and
' advanced by IntegrateStageDensity. RefineRateSearch reruns ComputeBoundaries while adjusting
' Alpha until the lower increments sum to a target, and ComputeConfidenceBounds uses it for two
' interval endpoints. The SpendingFnType helpers allocate, copy and combine per-stage arrays.
Namespace Reporting
Partial Module PowerBoundaryTools


    ''' <summary>
    ''' Finds, for each stage, the probability of stopping above, below, or either way. Stage 1
    ''' comes straight from normal tails. Later stages carry a density grid over the previous
    ''' stage's continuation region, so stage i depends on stage i-1 having been processed first.
    ''' NumStages must be at least 1, and the output arrays must hold indexes 1 to NumStages.
    ''' </summary>
    Sub SolveSpendingIteration(ByRef NumStages As Integer, ByRef Info() As Double, ByRef LoBnd() As Double, ByRef HiBnd() As Double, ByRef RR As Double, ByRef MaxSpent() As Double, ByRef MaxSpentInc() As Double, ByRef MaxSpentPctInc() As Double, ByRef Desired As Double, ByRef TempSpent As Double, ByRef TempMaxSpent As Double, ByRef frmResults As ZENDEZO.PanelFrm)
        Dim NotePrefix As String
        ' Sets the grid spacing as a fraction of each stage's SqrtInfo, so finer values give more
        ' grid points and more work.
        Dim DefaultInc As Double = 0.05
        Dim i, NSteps() As Integer
        Dim LoBndZ(), HiBndZ() As Double
        ' LoBnds holds the density grid values, not boundaries. It starts with indexes 0 and 1 and
        ' is grown in the loop below.
        Dim Bnds(), LoBnds(), SqrtInfo() As Double

        ReDim LoBndZ(NumStages)
        ReDim HiBndZ(NumStages)
        ReDim SqrtInfo(NumStages)
        ReDim Bnds(NumStages)
        ReDim LoBnds(1)
        ReDim NSteps(NumStages)

        ' ComputeSqrtInformation fills SqrtInfo and Bnds, which are used below to rescale the
        ' boundaries and to size the grid.
        ComputeSqrtInformation(NumStages, Info, SqrtInfo, Bnds)
        For i = 1 To NumStages
            ' Rescales each boundary by Bnds(i) and shifts it by the drift RR*Info(i), giving the
            ' coordinates that the grid and the transition probabilities use.
            HiBndZ(i) = HiBnd(i) * Bnds(i) - RR * Info(i)
            LoBndZ(i) = LoBnd(i) * Bnds(i) - RR * Info(i)
            ' Sets the number of grid intervals to floor(width / (0.05*SqrtInfo)) + 1. For
            ' example, a width of 4 with SqrtInfo 1 gives 80 + 1 = 81 intervals, which is 82 grid
            ' points.
            NSteps(i) = CInt(Int((HiBndZ(i) - LoBndZ(i)) / (DefaultInc * SqrtInfo(i))) + 1)
            ' Grows the grid so it can hold the largest stage's NSteps+1 points. ReDim Preserve
            ' keeps any values already present, and ComputeStageProbabilities reads indexes up to
            ' NSteps(i-1)+1.
            If NSteps(i) + 1 > UBound(LoBnds) Then ReDim Preserve LoBnds(NSteps(i) + 1)

        Next i

        'At stage 1 (first boundary)
        MaxSpent(1) = 1 - (DistributionFunctions.NormalCdf(HiBnd(1) - RR * Info(1) / SqrtInfo(1)) - DistributionFunctions.NormalCdf(LoBnd(1) - RR * Info(1) / SqrtInfo(1)))
        ' Stage 1 needs no grid. MaxSpent(1) on the line above is one minus the normal mass
        ' between the two stage-1 limits. This line takes the tail above the upper limit, and the
        ' next line takes the tail below the lower limit.
        MaxSpentInc(1) = 1 - DistributionFunctions.NormalCdf(HiBnd(1) - RR * Info(1) / SqrtInfo(1))
        MaxSpentPctInc(1) = DistributionFunctions.NormalCdf(LoBnd(1) - RR * Info(1) / SqrtInfo(1))


        For i = 2 To NumStages

            StyleMapper.AppendLine(frmResults.RichTextBox_Notes, NotePrefix & StringTable.ReadString(1390177) & CStr(i))
            ' The grid is seeded only once, from stage 1's region. After that,
            ' IntegrateStageDensity is expected to move it forward to the region of the stage just
            ' handled.
            If i = 2 Then
                FillDensityGrid(LoBndZ(1), HiBndZ(1), SqrtInfo(1), LoBnds, NSteps)
            End If

            ' Returns the continuation mass in MaxSpent(i), the upper-crossing mass in
            ' MaxSpentInc(i) and the lower-crossing mass in MaxSpentPctInc(i).
            ComputeStageProbabilities(LoBnds, NSteps,
                        LoBndZ, HiBndZ, i, DefaultInc, SqrtInfo(i),
                        MaxSpent(i), MaxSpentInc(i), MaxSpentPctInc(i))

            ' Converts the continuation mass into the total probability of stopping at this stage.
            MaxSpent(i) = 1 - MaxSpent(i)


            ' The last stage has no successor, so the grid is not advanced after it.
            If i <> NumStages Then
                IntegrateStageDensity(LoBndZ, HiBndZ, i, SqrtInfo(i), DefaultInc, LoBnds, NSteps)
            End If


            ' Only stages 2 onward are added to TempSpent. Stage 1's tails are not included in
            ' this running sum.
            TempSpent = TempSpent + (MaxSpentInc(i) + MaxSpentPctInc(i))

        Next i

    End Sub


    ''' <summary>
    ''' Fills the cumulative spending for each stage from one of seven fixed curves chosen by Tp,
    ''' using Info(i) as the information fraction. It then scales by Alpha and differences to get
    ''' per-stage increments in gtz. At Info = 1, curves 2 to 7 all give Rho/Alpha before scaling,
    ''' so the cumulative total reaches Rho. For example, with Tp 3, Rho = Alpha = 0.05 and Info =
    ''' 0.5, 1, the cumulative values are 0.025 and 0.05, and gtz is 0.025 and 0.025. If Tp matches
    ''' no case, the previous LoSpentPctCum(i) is scaled by Alpha again.
    ''' </summary>
    Sub ComputeSpendingIncrements(ByRef Tp As Integer, ByRef NumStages As Integer, ByRef Rho As Double, ByRef Alpha As Double, _
                                  ByRef Info() As Double, ByRef LoSpentPctCum() As Double, ByRef gtz() As Double, ByRef MaxSpent As Double)

        Dim r As Double = Math.Exp(1)
        Dim i As Integer

        For i = 1 To NumStages
            Select Case Tp
                Case 1
                    ' Tail-type curve: twice the normal upper tail of the quantile at 1 -
                    ' Rho/Alpha/2, divided by sqrt(Info).
                    LoSpentPctCum(i) = 2 * (1 - DistributionFunctions.NormalCdf(DistributionFunctions.NormalQuantile(1 - Rho / Alpha / 2) / Math.Sqrt(Info(i))))
                Case 2
                    LoSpentPctCum(i) = Rho / Alpha * Math.Log(1 + (r - 1) * Info(i))
                Case 3
                    LoSpentPctCum(i) = Rho / Alpha * Info(i)
                Case 4
                    LoSpentPctCum(i) = Rho / Alpha * Info(i) ^ 1.5
                Case 5
                    LoSpentPctCum(i) = Rho / Alpha * Info(i) ^ 2
                Case 6
                    LoSpentPctCum(i) = Rho / Alpha * Info(i) ^ 3
                Case 7
                    ' Exponential curve scaled to 0 at Info 0 and to 1 at Info 1 before the
                    ' Rho/Alpha factor.
                    LoSpentPctCum(i) = Rho / Alpha * (1 - Math.Exp(4.5 * Info(i))) / (1 - Math.Exp(4.5))
            End Select
            LoSpentPctCum(i) = Alpha * LoSpentPctCum(i)

            If i = 1 Then
                gtz(i) = LoSpentPctCum(1)
            Else
                gtz(i) = LoSpentPctCum(i) - LoSpentPctCum(i - 1)
            End If
            ' Increments outside [0, 1] are passed through the SpecialFunctions helpers. Any
            ' increment still below MaxSpent is then set to zero, so tiny or negative spends count
            ' as no spend at that stage.
            If gtz(i) < 0 Or gtz(i) > 1 Then
                gtz(i) = SpecialFunctions.CountCombinations(1, gtz(i))
                gtz(i) = SpecialFunctions.Add(0, gtz(i))
            End If
            If gtz(i) < MaxSpent Then
                gtz(i) = 0
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Works like ComputeSpendingIncrementsAt but lets stages listed in Skip(1..ByR) spend nothing.
    ''' A skipped stage repeats the previous cumulative value (0 at stage 1), so its increment is 0,
    ''' and the next stage that does spend takes up the full jump in the curve.
    ''' </summary>
    Sub ComputeSpendingWithSkips(ByRef Tp As Integer, ByRef gr As Double, ByRef gc() As Double, ByRef NumStages As Integer, _
        ByRef ByR As Integer, ByRef Skip() As Integer, _
        ByRef Rho As Double, ByRef Alpha As Double, ByRef gw() As Double, _
        ByRef LoSpentPctCum() As Double, ByRef gtz() As Double, ByRef MaxSpent As Double)

        Dim r As Double = Math.Exp(1)
        Dim ByRV, i As Integer
        Dim TmpGr As Double
        Dim NoSpendAtSkipped As Integer

        For i = 1 To NumStages
            TmpGr = 0
            ' Custom per-stage values in gc are used only by type 7. The other types receive 0,
            ' which ComputeSpendingFraction ignores for them.
            If Tp = 7 Then
                TmpGr = gc(i)
            End If

            If ByR > 0 Then ' If we have skipped at least one point.
                ByRV = 0                  ' Check to see if we are spending at this stage.
                ' Checks the skip list one entry at a time. Duplicate entries do no harm because
                ' the check stops at the first match.
                For NoSpendAtSkipped = 1 To ByR
                    If i = Skip(NoSpendAtSkipped) Then
                        ByRV = 1
                        Exit For
                    End If
                Next NoSpendAtSkipped

                If ByRV = 1 Then
                    If i > 1 Then
                        LoSpentPctCum(i) = LoSpentPctCum(i - 1)
                    Else
                        LoSpentPctCum(i) = 0
                    End If
                Else
                    LoSpentPctCum(i) = ComputeSpendingFraction(Tp, Alpha, Rho, gw(i), gr, TmpGr)
                End If
            Else
                LoSpentPctCum(i) = ComputeSpendingFraction(Tp, Alpha, Rho, gw(i), gr, TmpGr)
            End If

            ' ComputeSpendingFraction returns a fraction of Alpha, so multiplying by Alpha here
            ' gives the cumulative amount spent.
            LoSpentPctCum(i) = Alpha * LoSpentPctCum(i)

            If i = 1 Then
                gtz(i) = LoSpentPctCum(1)
            Else
                gtz(i) = LoSpentPctCum(i) - LoSpentPctCum(i - 1)
            End If
            If gtz(i) < 0 Or gtz(i) > 1 Then
                gtz(i) = SpecialFunctions.CountCombinations(1, gtz(i))
                gtz(i) = SpecialFunctions.Add(0, gtz(i))
            End If
            If gtz(i) < MaxSpent Then
                gtz(i) = 0
            End If

        Next i


    End Sub

    ''' <summary>
    ''' Puts all of Alpha on the final stage. Every earlier stage gets cumulative 0 and increment 0,
    ''' and the last increment is Alpha. With one stage, gtz(1) = Alpha. The increments still go
    ''' through the same range and MaxSpent checks as the curve-based routines.
    ''' </summary>
    Sub FillStepSpending(ByRef Tp As Integer, ByRef FuncParm As Double, ByRef NumStages As Integer, _
                   ByRef Alpha As Double, ByRef Rho As Double, _
                   ByRef gw() As Double, ByRef gz() As Double, ByRef gtz() As Double, ByRef MaxSpent As Double)

        Dim r1 As Double = Math.Exp(1)
        Dim i As Integer

        For i = 1 To NumStages

            If i < NumStages Then
                gz(i) = 0
            Else
                gz(i) = Alpha
            End If
            If i = 1 Then
                gtz(i) = gz(1)
            Else
                gtz(i) = gz(i) - gz(i - 1)
            End If
            If gtz(i) < 0 Or gtz(i) > 1 Then
                gtz(i) = SpecialFunctions.CountCombinations(1, gtz(i))
                gtz(i) = SpecialFunctions.Add(0, gtz(i))
            End If
            If gtz(i) < MaxSpent Then
                gtz(i) = 0
            End If

        Next i


    End Sub


    ''' <summary>
    ''' Builds lower and upper spending sequences independently, each with its own type, parameter,
    ''' custom values, Rho and skip list. It then forces the upper cumulative value to zero for the
    ''' first NoSpendStages stages and recomputes the upper increments.
    ''' </summary>
    Sub ComputeIncrementalSpend(ByRef LoType As Integer, ByRef LoParm As Double, ByRef LoCustom() As Double, _
        ByRef HiType As Integer, ByRef HiParm As Double, ByRef HiCustom() As Double, _
        ByRef NumStages As Integer, ByRef ByR As Integer, ByRef ExtraFn() As Integer, _
        ByRef ByRV2 As Integer, ByRef ExtraFn2() As Integer, ByRef NoSpendStages As Integer, _
        ByRef LoRho As Double, ByRef HiRho As Double, ByRef Alpha As Double, ByRef gw() As Double, _
        ByRef LoSpentPctCum() As Double, ByRef HiSpentPctCum() As Double, _
        ByRef gtz() As Double, ByRef gtz2() As Double, ByRef MaxSpent As Double)

        Dim r As Double = Math.Exp(1)
        Dim i, ByRV, j, k As Integer

        For i = 1 To NumStages
            If ByR > 0 Then 'If we have skipped a point somewhere.
                ByRV = 0
                For j = 1 To ByR
                    If i = ExtraFn(j) Then
                        ByRV = 1
                        Exit For
                    End If
                Next
                If ByRV = 1 Then
                    If i > 1 Then
                        LoSpentPctCum(i) = LoSpentPctCum(i - 1)
                    Else
                        LoSpentPctCum(i) = 0
                    End If
                Else
                    LoSpentPctCum(i) = ComputeSpendingFraction(LoType, Alpha, LoRho, gw(i), LoParm, LoCustom(i))
                End If
            Else
                LoSpentPctCum(i) = ComputeSpendingFraction(LoType, Alpha, LoRho, gw(i), LoParm, LoCustom(i))
            End If
            ' Scaling by Alpha comes after the skip check. A carried-forward value is already
            ' scaled, so it stays unchanged.
            LoSpentPctCum(i) = Alpha * LoSpentPctCum(i)

            If i = 1 Then
                gtz(i) = LoSpentPctCum(1)
            Else : gtz(i) = LoSpentPctCum(i) - LoSpentPctCum(i - 1)
            End If
            If gtz(i) < 0 Or gtz(i) > 1 Then
                gtz(i) = SpecialFunctions.CountCombinations(1, gtz(i))
                gtz(i) = SpecialFunctions.Add(0, gtz(i))
            End If
            If gtz(i) < MaxSpent Then
                gtz(i) = 0
            End If
        Next i

        For i = 1 To NumStages
            If ByRV2 > 0 Then 'If we have skipped a point somewhere.
                ByRV = 0
                For k = 1 To ByRV2
                    If i = ExtraFn2(k) Then
                        ByRV = 1
                        Exit For
                    End If
                Next
                If ByRV = 1 Then
                    If i > 1 Then
                        HiSpentPctCum(i) = HiSpentPctCum(i - 1)
                    Else
                        HiSpentPctCum(i) = 0
                    End If
                Else
                    HiSpentPctCum(i) = ComputeSpendingFraction(HiType, Alpha, HiRho, gw(i), HiParm, HiCustom(i))
                End If
            Else
                HiSpentPctCum(i) = ComputeSpendingFraction(HiType, Alpha, HiRho, gw(i), HiParm, HiCustom(i))
            End If
            HiSpentPctCum(i) = Alpha * HiSpentPctCum(i)

            If i = 1 Then
                gtz2(i) = HiSpentPctCum(1)
            Else : gtz2(i) = HiSpentPctCum(i) - HiSpentPctCum(i - 1)
            End If
            If gtz2(i) < 0 Or gtz2(i) > 1 Then
                gtz2(i) = SpecialFunctions.CountCombinations(1, gtz2(i))
                gtz2(i) = SpecialFunctions.Add(0, gtz2(i))
            End If
            If gtz2(i) < MaxSpent Then
                gtz2(i) = 0
            End If
        Next i

        ' Zeroing the early cumulative values moves their spending onto stage NoSpendStages+1,
        ' whose increment becomes its full cumulative value. For example, NoSpendStages 2 with
        ' cumulative values 0.01, 0.02, 0.03 gives increments 0, 0, 0.03.
        If NoSpendStages > 0 Then
            For i = 1 To NumStages
                If i <= NoSpendStages Then
                    HiSpentPctCum(i) = 0
                End If

                If i = 1 Then
                    gtz2(i) = HiSpentPctCum(1)
                Else : gtz2(i) = HiSpentPctCum(i) - HiSpentPctCum(i - 1)
                End If
                If gtz2(i) < 0 Or gtz2(i) > 1 Then
                    gtz2(i) = SpecialFunctions.CountCombinations(1, gtz2(i))
                    gtz2(i) = SpecialFunctions.Add(0, gtz2(i))
                End If
                If gtz2(i) < MaxSpent Then
                    gtz2(i) = 0
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Spends nothing on the lower side until the final stage, which receives LoFinalSpend as
    ''' given, without scaling by Alpha. The upper side follows a spending curve with one shared Rho
    ''' and the skip list. After that, the same no-spend adjustment as in ComputeIncrementalSpend is
    ''' applied to the upper side.
    ''' </summary>
    Sub ComputeBoundSpendingAlt(ByRef LoType As Integer, ByRef LoParm As Double, ByRef LoCustom() As Double, _
        ByRef HiType As Integer, ByRef HiParm As Double, ByRef HiCustom() As Double, _
        ByRef NumStages As Integer, ByRef ByR As Integer, ByRef ExtraFn() As Integer, _
        ByRef NoSpendStages As Integer, ByRef LoFinalSpend As Double, _
        ByRef Rho As Double, ByRef Alpha As Double, ByRef gw() As Double, _
        ByRef LoSpentPctCum() As Double, ByRef HiSpentPctCum() As Double, _
        ByRef gtz() As Double, ByRef gtz2() As Double, ByRef MaxSpent As Double)

        Dim r As Double = Math.Exp(1)
        Dim i, ByRV, j As Integer

        For i = 1 To NumStages
            If i < NumStages Then
                LoSpentPctCum(i) = 0
            Else
                LoSpentPctCum(i) = LoFinalSpend
            End If

            If i = 1 Then
                gtz(i) = LoSpentPctCum(1)
            Else : gtz(i) = LoSpentPctCum(i) - LoSpentPctCum(i - 1)
            End If
            If gtz(i) < 0 Or gtz(i) > 1 Then
                gtz(i) = SpecialFunctions.CountCombinations(1, gtz(i))
                gtz(i) = SpecialFunctions.Add(0, gtz(i))
            End If
            If gtz(i) < MaxSpent Then
                gtz(i) = 0
            End If
        Next i

        For i = 1 To NumStages
            If ByR > 0 Then 'If we have skipped a point somewhere.
                ByRV = 0
                For j = 1 To ByR
                    If i = ExtraFn(j) Then
                        ByRV = 1
                        Exit For
                    End If
                Next
                If ByRV = 1 Then
                    If i > 1 Then
                        HiSpentPctCum(i) = HiSpentPctCum(i - 1)
                    Else
                        HiSpentPctCum(i) = 0
                    End If
                Else
                    HiSpentPctCum(i) = ComputeSpendingFraction(HiType, Alpha, Rho, gw(i), HiParm, HiCustom(i))
                End If
            Else
                HiSpentPctCum(i) = ComputeSpendingFraction(HiType, Alpha, Rho, gw(i), HiParm, HiCustom(i))
            End If
            HiSpentPctCum(i) = Alpha * HiSpentPctCum(i)


            If i = 1 Then
                gtz2(i) = HiSpentPctCum(1)
            Else : gtz2(i) = HiSpentPctCum(i) - HiSpentPctCum(i - 1)
            End If
            If gtz2(i) < 0 Or gtz2(i) > 1 Then
                gtz2(i) = SpecialFunctions.CountCombinations(1, gtz2(i))
                gtz2(i) = SpecialFunctions.Add(0, gtz2(i))
            End If
            If gtz2(i) < MaxSpent Then
                gtz2(i) = 0
            End If
        Next i

        If NoSpendStages > 0 Then
            For i = 1 To NumStages
                If i <= NoSpendStages Then
                    HiSpentPctCum(i) = 0
                End If

                If i = 1 Then
                    gtz2(i) = HiSpentPctCum(1)
                Else : gtz2(i) = HiSpentPctCum(i) - HiSpentPctCum(i - 1)
                End If
                If gtz2(i) < 0 Or gtz2(i) > 1 Then
                    gtz2(i) = SpecialFunctions.CountCombinations(1, gtz2(i))
                    gtz2(i) = SpecialFunctions.Add(0, gtz2(i))
                End If
                If gtz2(i) < MaxSpent Then
                    gtz2(i) = 0
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Combines one stage's upper and lower spending. The absolute cumulative and incremental
    ''' amounts are added, while the percentage fields are averaged. If either percentage is
    ''' negative, the total percentages are set to -1.7E+308 instead of being averaged.
    ''' </summary>
    Sub CombineSpendingBounds(ByVal StageNum As Integer, _
                   ByRef HBound As GroupSequentialModule.SpendingFnType, ByRef LBound As GroupSequentialModule.SpendingFnType, _
                   ByRef TotBound As GroupSequentialModule.SpendingFnType)

        TotBound.TotSpentCum(StageNum) = HBound.HiSpentCum(StageNum) + LBound.LoSpentCum(StageNum)
        TotBound.TotSpentInc(StageNum) = HBound.HiSpentInc(StageNum) + LBound.LoSpentInc(StageNum)

        If HBound.HiSpentPctCum(StageNum) >= 0 And LBound.LoSpentPctCum(StageNum) >= 0 Then

            TotBound.TotSpentPctCum(StageNum) = (HBound.HiSpentPctCum(StageNum) + LBound.LoSpentPctCum(StageNum)) / 2
            TotBound.TotSpentPctInc(StageNum) = (HBound.HiSpentPctInc(StageNum) + LBound.LoSpentPctInc(StageNum)) / 2

        Else

            TotBound.TotSpentPctCum(StageNum) = -1.7E+308
            TotBound.TotSpentPctInc(StageNum) = -1.7E+308

        End If

    End Sub

    ''' <summary>
    ''' Copies the lower-side fields of the source into the upper-side fields of the destination for
    ''' one stage, for example to make a symmetric upper bound.
    ''' </summary>
    Sub AssignHiFromLo(ByVal StageNum As Integer, ByRef SourceBound As GroupSequentialModule.SpendingFnType, ByRef DestinBound As GroupSequentialModule.SpendingFnType)

        DestinBound.HiSpentCum(StageNum) = SourceBound.LoSpentCum(StageNum)
        DestinBound.HiSpentInc(StageNum) = SourceBound.LoSpentInc(StageNum)
        DestinBound.HiSpentPctCum(StageNum) = SourceBound.LoSpentPctCum(StageNum)
        DestinBound.HiSpentPctInc(StageNum) = SourceBound.LoSpentPctInc(StageNum)

    End Sub

    Sub CopyLoSpending(ByVal StageNum As Integer, ByRef SourceBound As GroupSequentialModule.SpendingFnType, ByRef DestinBound As GroupSequentialModule.SpendingFnType)

        DestinBound.LoSpentCum(StageNum) = SourceBound.LoSpentCum(StageNum)
        DestinBound.LoSpentInc(StageNum) = SourceBound.LoSpentInc(StageNum)
        DestinBound.LoSpentPctCum(StageNum) = SourceBound.LoSpentPctCum(StageNum)
        DestinBound.LoSpentPctInc(StageNum) = SourceBound.LoSpentPctInc(StageNum)

    End Sub

    ''' <summary>
    ''' Doubles the lower-side amounts into the destination totals. The percentage fields are copied
    ''' as they are, without doubling.
    ''' </summary>
    Sub DoubleLoIntoTotal(ByVal StageNum As Integer, ByRef SourceBound As GroupSequentialModule.SpendingFnType, ByRef DestinBound As GroupSequentialModule.SpendingFnType)


        DestinBound.TotSpentCum(StageNum) = SourceBound.LoSpentCum(StageNum) * 2
        DestinBound.TotSpentInc(StageNum) = SourceBound.LoSpentInc(StageNum) * 2
        DestinBound.TotSpentPctCum(StageNum) = SourceBound.LoSpentPctCum(StageNum)
        DestinBound.TotSpentPctInc(StageNum) = SourceBound.LoSpentPctInc(StageNum)

    End Sub

    ''' <summary>
    ''' Copies the function settings. Clone gives the destination its own Skipped and FuncCustom
    ''' arrays, so later edits to one bound's arrays do not change the other. When a source array is
    ''' Nothing, the destination keeps whatever array it already had.
    ''' </summary>
    Sub CopyFunctionSettings(ByVal SourceBound As GroupSequentialModule.SpendingFnType, ByRef DestinBound As GroupSequentialModule.SpendingFnType)

        DestinBound.FuncID = SourceBound.FuncID
        DestinBound.FuncParm = SourceBound.FuncParm
        DestinBound.KeepOverlapped = SourceBound.KeepOverlapped
        DestinBound.Binding = SourceBound.Binding
        DestinBound.BoundaryType = SourceBound.BoundaryType
        DestinBound.NumSkipped = SourceBound.NumSkipped
        DestinBound.TestDirection = SourceBound.TestDirection

        If Not (SourceBound.Skipped Is Nothing) Then DestinBound.Skipped = CType(SourceBound.Skipped.Clone, Integer())
        If Not (SourceBound.FuncCustom Is Nothing) Then DestinBound.FuncCustom = CType(SourceBound.FuncCustom.Clone, Double())

    End Sub

    ''' <summary>
    ''' ReDim without Preserve gives each array indexes 0 to NumStages, set to zero, and discards
    ''' earlier contents. Call it before any routine that writes these arrays per stage.
    ''' </summary>
    Sub AllocateSpendingArrays(ByVal NumStages As Integer, ByRef NewSpendBnd As GroupSequentialModule.SpendingFnType)

        ReDim NewSpendBnd.LoSpentCum(NumStages)
        ReDim NewSpendBnd.LoSpentInc(NumStages)
        ReDim NewSpendBnd.LoSpentPctCum(NumStages)
        ReDim NewSpendBnd.LoSpentPctInc(NumStages)
        ReDim NewSpendBnd.LoBndZ(NumStages)

        ReDim NewSpendBnd.HiSpentCum(NumStages)
        ReDim NewSpendBnd.HiSpentInc(NumStages)
        ReDim NewSpendBnd.HiSpentPctCum(NumStages)
        ReDim NewSpendBnd.HiSpentPctInc(NumStages)
        ReDim NewSpendBnd.HiBndZ(NumStages)

        ReDim NewSpendBnd.TotSpentCum(NumStages)
        ReDim NewSpendBnd.TotSpentInc(NumStages)
        ReDim NewSpendBnd.TotSpentPctCum(NumStages)
        ReDim NewSpendBnd.TotSpentPctInc(NumStages)

    End Sub

    ''' <summary>
    ''' Returns the cumulative fraction of Alpha spent at information time t_sub_i, with AlphaRatio
    ''' = t/Alpha. Callers pass Rho as t, so at t_sub_i = 1 most curves return Rho/Alpha. For
    ''' example, type 3 with Rho 0.025, Alpha 0.05 and t_sub_i 0.5 gives 0.5 * 0.5 = 0.25. Type 0
    ''' with fParm 1 and t_sub_i 0.5 gives 0.5 * 0.3935 / 0.6321 ≈ 0.311. Type 7 returns gr
    ''' unchanged as a custom value. Any other type returns 0.
    ''' </summary>
    Function ComputeSpendingFraction(ByVal TheType As Integer, ByVal Alpha As Double, _
            ByVal t As Double, ByVal t_sub_i As Double, ByVal fParm As Double, ByVal gr As Double) As Double

        ' This function computes the fraction of Alpha spent at information time t_sub_i.

        Dim AlphaRatio, f1, F2 As Double
        AlphaRatio = t / Alpha
        Select Case TheType
            Case 0
                ' With fParm 0 the exponential form would divide zero by zero, so the linear case
                ' is used instead.
                If fParm = 0 Then
                    ComputeSpendingFraction = AlphaRatio * t_sub_i
                Else
                    F2 = 1 - Math.Exp(-fParm * t_sub_i)
                    f1 = 1 - Math.Exp(-fParm)
                    ComputeSpendingFraction = AlphaRatio * F2 / f1

                End If
            Case 2
                ComputeSpendingFraction = AlphaRatio * Math.Log(1 + (Math.Exp(1) - 1) * t_sub_i)
            Case 1
                ComputeSpendingFraction = 2 * (1 - DistributionFunctions.NormalCdf(DistributionFunctions.NormalQuantile(1 - AlphaRatio / 2) / Math.Sqrt(t_sub_i)))
            Case 3
                ComputeSpendingFraction = AlphaRatio * t_sub_i
            Case 4
                ComputeSpendingFraction = AlphaRatio * t_sub_i ^ 1.5
            Case 5
                ComputeSpendingFraction = AlphaRatio * t_sub_i ^ 2
            Case 6
                ' Unlike ComputeSpendingIncrements, type 6 here uses fParm as the power.
                ComputeSpendingFraction = AlphaRatio * t_sub_i ^ fParm
            Case 7
                ComputeSpendingFraction = gr
        End Select

    End Function

    ''' <summary>
    ''' Like ComputeSpendingWithSkips with no skipped stages, except that gc(i) is passed to every
    ''' type; it only affects type 7.
    ''' </summary>
    Sub ComputeSpendingIncrementsAt(ByRef Tp As Integer, ByVal gr As Double, ByRef gc() As Double, ByRef NumStages As Integer, _
                                    ByRef Rho As Double, ByRef Alpha As Double, ByRef gw() As Double, _
                                    ByRef LoSpentPctCum() As Double, ByRef gtz() As Double, ByRef MaxSpent As Double)

        Dim r As Double = Math.Exp(1)
        Dim i As Integer

        For i = 1 To NumStages
            LoSpentPctCum(i) = ComputeSpendingFraction(Tp, Alpha, Rho, gw(i), gr, gc(i))
            LoSpentPctCum(i) = Alpha * LoSpentPctCum(i)

            If i = 1 Then
                gtz(i) = LoSpentPctCum(1)
            Else
                gtz(i) = LoSpentPctCum(i) - LoSpentPctCum(i - 1)
            End If
            If gtz(i) < 0 Or gtz(i) > 1 Then
                gtz(i) = SpecialFunctions.CountCombinations(1, gtz(i))
                gtz(i) = SpecialFunctions.Add(0, gtz(i))
            End If
            If gtz(i) < MaxSpent Then
                gtz(i) = 0
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Adjusts Alpha, which is returned to the caller by reference, until the lower increments from
    ''' ComputeBoundaries sum to within Desired of MaxInfo. It first steps Alpha by 0.25 toward the
    ''' target. Once it has seen sums on both sides, every later pass interpolates linearly between
    ''' the last point below (AlphaMin, AlphaMax) and the last point above (AlphaHigh, AlphaLow). It
    ''' runs at most MaxIter+1 passes, and at least one.
    ''' </summary>
    Sub RefineRateSearch(ByRef NumStages As Integer, ByRef Info() As Double, ByRef LoBnd() As Double, ByRef HiBnd() As Double, _
                         ByRef MaxInfo As Double, ByRef Alpha As Double, ByRef MaxIter As Integer, ByRef Desired As Double, _
                         ByRef frmResults As ZENDEZO.PanelFrm)

        Dim TmpString As String
        Dim Increment, AlphaSearchDef, Tmp1 As Double
        Dim Bail, BailOutFlag As Integer
        Dim AlphaHigh, AlphaLow As Double
        Dim Cap, i As Integer
        Dim AlphaMin, AlphaMax, TheSpentSum, SearchMax As Double
        Dim TheSpentTot(NumStages) As Double
        Dim TheSpentIncHi() As Double
        Dim TheSpentIncLo(NumStages) As Double

        ReDim TheSpentIncHi(NumStages)

        Increment = 0.25
        BailOutFlag = 0
        Bail = 0
        SearchMax = 0
        TheSpentSum = 0
        Cap = 0
        TmpString = frmResults.RichTextBox_Notes.Text
        Do
            Cap = Cap + 1
            ComputeBoundaries(NumStages, Info, LoBnd, HiBnd, Alpha, TheSpentTot, TheSpentIncLo, TheSpentIncHi, Tmp1, TheSpentSum, frmResults)

            TheSpentSum = 0
            For i = 1 To NumStages
                TheSpentSum += TheSpentIncLo(i)
            Next

            ' Exit conditions: the sum is close enough, or Alpha has moved less than Desired/10
            ' from the last stepped value kept in SearchMax.
            If Math.Abs(TheSpentSum - MaxInfo) <= Desired Then
                Exit Do
            End If
            If Math.Abs(Alpha - SearchMax) <= Desired / 10 Then
                Exit Do
            End If

            If TheSpentSum > MaxInfo + Desired Then
                AlphaHigh = Alpha
                AlphaLow = TheSpentSum
                Alpha = Alpha - Increment
                Bail = 1
            Else
                AlphaMin = Alpha
                AlphaMax = TheSpentSum
                Alpha = Alpha + Increment
                BailOutFlag = 1
            End If


            ' Example: with MaxInfo 0.9, Alpha 1 gives 0.8, so Alpha steps to 1.25, which gives
            ' 1.0. Interpolating gives 1 + 0.25 * 0.1 / 0.2 = 1.125.
            If BailOutFlag + Bail = 2 Then
                SearchMax = Alpha

                AlphaSearchDef = AlphaLow - AlphaMax
                If AlphaSearchDef > 0 Then
                    Alpha = AlphaMin + (AlphaHigh - AlphaMin) * (MaxInfo - AlphaMax) / AlphaSearchDef
                Else
                    ' If the two sums do not bracket in increasing order, the midpoint of the two
                    ' Alphas is used instead.
                    Alpha = (AlphaHigh + AlphaMin) / 2
                End If

            End If

        Loop While Cap <= MaxIter

    End Sub

    ''' <summary>
    ''' Finds a confidence interval for the stage-Stage estimate. It starts from the fixed-sample
    ''' interval (Estimate ∓ z)/sqrt(Info), then refines each end with RefineRateSearch, using
    ''' targets of (1-ConfLevel)/2 and ConfLevel + (1-ConfLevel)/2. For example, 0.95 gives z ≈ 1.96
    ''' and targets of 0.025 and 0.975. Bounds must already have indexes 1 and 2, except in the
    ''' early-return case.
    ''' </summary>
    Sub ComputeConfidenceBounds(ByRef ConfLevel As Double, ByRef Estimate As Double, ByRef Stage As Integer, _
                                ByRef Info() As Double, ByRef LoBnd() As Double, ByRef HiBnd() As Double, _
                                ByRef Desired As Double, ByRef Bounds() As Double, ByRef MaxIter As Integer, _
                                ByRef frmResults As ZENDEZO.PanelFrm)

        If Stage <= 0 Then
            ReDim Bounds(2)
            Bounds(1) = -1.7E+308
            Bounds(2) = -1.7E+308
            Return
        End If

        Dim k As Integer
        Dim Level As Double
        ' HiBnd(Stage) is replaced by the observed estimate during the search and restored at the
        ' end, so on a normal return the caller's boundary array is left as it was.
        Dim SavedBnd As Double = HiBnd(Stage)
        HiBnd(Stage) = Estimate
        Dim ZCrit As Double
        ZCrit = DistributionFunctions.NormalQuantile(1 - (1 - ConfLevel) / 2)
        Bounds(1) = (HiBnd(Stage) - ZCrit) / Math.Sqrt(Info(Stage))
        Bounds(2) = (HiBnd(Stage) + ZCrit) / Math.Sqrt(Info(Stage))

        k = 1
        Do
            Level = (k - 1) * ConfLevel + (1 - ConfLevel) / 2
            RefineRateSearch(Stage, Info, LoBnd, HiBnd, Level, Bounds(k), MaxIter, Desired, frmResults)
            k = k + 1
        Loop While k <= 2

        HiBnd(Stage) = SavedBnd

    End Sub

    ''' <summary>
    ''' For each point on the grid over the previous stage's continuation region, the density is
    ''' weighted by the normal probability that the next step, with spread StdDev, lands inside,
    ''' above, or below stage Stage's limits. Each weighted grid is then integrated with
    ''' IntegrateTrapezoid. Density needs indexes up to NSteps(Stage-1)+1, and Stage must be at
    ''' least 2.
    ''' </summary>
    Sub ComputeStageProbabilities(ByRef Density() As Double, ByRef NSteps() As Integer, ByRef LoBndZ() As Double, ByRef HiBndZ() As Double, _
                                  ByRef Stage As Integer, ByRef DefaultInc As Double, ByRef StdDev As Double, _
                                  ByRef ContinueProb As Double, ByRef UpperProb As Double, ByRef LowerProb As Double)

        Dim GridPoint, StepWidth As Double
        Dim k As Integer
        Dim LowerDens(), ContinueDens() As Double
        Dim UpperDens(NSteps(Stage - 1) + 1) As Double
        ReDim LowerDens(NSteps(Stage - 1) + 1)
        ReDim ContinueDens(NSteps(Stage - 1) + 1)
        ' The grid has NSteps(Stage-1) equal intervals, so there are NSteps+1 points from LoBndZ
        ' to HiBndZ of the previous stage.
        StepWidth = (HiBndZ(Stage - 1) - LoBndZ(Stage - 1)) / NSteps(Stage - 1)
        Dim ContinueArea, LowerArea, UpperArea As Double

        For k = 1 To NSteps(Stage - 1) + 1
            GridPoint = LoBndZ(Stage - 1) + StepWidth * (k - 1)
            ContinueDens(k) = (DistributionFunctions.NormalCdf((HiBndZ(Stage) - GridPoint) / StdDev) - DistributionFunctions.NormalCdf((LoBndZ(Stage) - GridPoint) / StdDev)) * Density(k)
            UpperDens(k) = (1 - DistributionFunctions.NormalCdf((HiBndZ(Stage) - GridPoint) / StdDev)) * Density(k)
            LowerDens(k) = DistributionFunctions.NormalCdf((LoBndZ(Stage) - GridPoint) / StdDev) * Density(k)
        Next k

        IntegrateTrapezoid(ContinueDens, NSteps(Stage - 1), StepWidth, ContinueArea)
        IntegrateTrapezoid(UpperDens, NSteps(Stage - 1), StepWidth, UpperArea)
        IntegrateTrapezoid(LowerDens, NSteps(Stage - 1), StepWidth, LowerArea)
        ContinueProb = ContinueArea
        UpperProb = UpperArea
        LowerProb = LowerArea

    End Sub

    ''' <summary>
    ''' Gives the density at Point for the next stage by convolving the grid density with a normal
    ''' step of spread StdDev: the sum over grid points of f(x) times phi((Point-x)/StdDev)/StdDev,
    ''' integrated across the grid. The caller supplies a StepWidth and LoBnd that match how Density
    ''' was filled.
    ''' </summary>
    Function IntegrateSpendingDensity(ByRef Density() As Double, ByRef NSteps As Integer, ByRef LoBnd As Double, ByRef HiBnd As Double, _
                                      ByRef StepWidth As Double, ByRef Point As Double, ByRef StdDev As Double) As Double

        Dim Weighted(NSteps + 1) As Double
        Dim GridPoint As Double
        Dim k As Integer
        Dim Area As Double

        For k = 1 To NSteps + 1
            GridPoint = LoBnd + StepWidth * (k - 1)
            Weighted(k) = Density(k) * (NormalDensity((Point - GridPoint) / StdDev) / StdDev)
        Next k

        IntegrateTrapezoid(Weighted, NSteps, StepWidth, Area)
        IntegrateSpendingDensity = Area

    End Function

    ''' <summary>
    ''' Seeds the grid with the normal density of spread StdDev at NSteps(1)+1 evenly spaced points
    ''' from LoBnd to HiBnd. When StdDev is 0, Density is left unchanged.
    ''' </summary>
    Sub FillDensityGrid(ByRef LoBnd As Double, ByRef HiBnd As Double, ByRef StdDev As Double, ByRef Density() As Double, ByRef NSteps() As Integer)

        Dim tInc As Double = (HiBnd - LoBnd) / NSteps(1)
        Dim j As Integer

        If StdDev <> 0 Then
            For j = 1 To NSteps(1) + 1
                Density(j) = NormalDensity((LoBnd + tInc * (j - 1)) / StdDev) / StdDev
            Next j
        End If

    End Sub

    ''' <summary>
    ''' Returns the standard normal density at x.
    ''' </summary>
    Function NormalDensity(ByRef x As Double) As Double

        NormalDensity = Math.Exp(-0.5 * x * x) / Math.Sqrt(6.28318530717958)

    End Function


End Module
End Namespace
