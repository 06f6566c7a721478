Namespace Reporting
Partial Module GroupSequentialModule

    ''' <summary>
    ''' Fills the conditional power of every delta (CPwr(1) to CPwr(NumDels)) and the prior power
    ''' (PPwr) of looks 0 to looks(0).NumStagesData, the looks that hold data, once the final
    ''' boundaries are in the looks. The conditional power of a delta at look k is the chance that
    ''' the final statistic lies beyond the look's last efficacy boundary, given the look's Z and
    ''' information fraction t = InfoPropsAct(k), when the delta holds. The efficacy boundary is
    ''' BE.HiBndZ when BE.TestDirection is 1, else BE.LoBndZ; the two-sided and harm designs (2, 3, 5,
    ''' 6, 8 and 9) add the other side from BH (BH.LoBndZ, BH.HiBndZ), as the classes store them.
    ''' Z is a difference over its standard error and information is one over the squared error, so
    ''' the delta's expected final Z (drift) is the delta as look 0 lists it times the square root of
    ''' the look's maximum information InfoMaxVal(NumStages) (the delta's own Drift where the look
    ''' holds no maximum information). The final Z is then normal with mean
    ''' Z sqrt(t) + drift (1 - t) and variance 1 - t: Z 1.5 at t 0.5 with drift 2.8 and a final bound
    ''' of 1.96 gives a mean of 2.46 and a conditional power of 0.76. Look 0 holds no data (t = 0), so
    ''' its conditional power is the power of the final test, and PPwr of every look is that power
    ''' for the first (design) delta. A side a design or look does not hold counts as 10 (upper) or
    ''' -10 (lower), which no statistic crosses. At complete information (t = 1) the power is 1 when Z
    ''' lies beyond a boundary, else 0; a missing Z (-1.7E+308) gives 0.
    ''' The final look (looks(0).NumStagesFinal, which each class sets just before this call, when it
    ''' holds data) also gets its interval: CIAlpha from look 0 (1 - the level of slot 142 / 100, as
    ''' the class stores it), CILevelB = 1 - CIAlpha, PValueLowerOrUpper = its alternative (1 lower,
    ''' 2 upper), and DeltaCI from ComputeLookInterval on the efficacy side; the designs holding BH
    ''' also get DeltaCI2 and CILevelB2 from the BH side, mirrored.
    ''' </summary>
    Friend Sub ComputeConditionalPowers(ByVal looks() As LookType, ByVal panel As ZENDEZO.PanelFrm)
        Dim numStages As Integer = looks(0).NumStages
        Dim lastLook As Integer = Math.Min(looks(0).NumStagesData, UBound(looks))
        Dim numDels As Integer = looks(0).NumDels
        Dim finalBound = Function(bounds() As Double, missing As Double) _
            If(bounds IsNot Nothing AndAlso numStages <= UBound(bounds), bounds(numStages), missing)
        ' The efficacy side follows BE.TestDirection as the boundaries were stored (1 upper, 0
        ' lower); designs 2, 3, 5, 6, 8 and 9 also hold the other side in BH, designs 1, 4 and 7
        ' hold none.
        Dim hasOtherSide As Boolean = (looks(0).GSDesign Mod 3 <> 1)

        For look As Integer = 0 To lastLook
            ReDim looks(look).CPwr(numDels)
            Dim hi, lo As Double
            If looks(look).BE.TestDirection = 1 Then
                hi = finalBound(looks(look).BE.HiBndZ, 10)
                lo = If(hasOtherSide, finalBound(looks(look).BH.LoBndZ, -10), -10)
            Else
                lo = finalBound(looks(look).BE.LoBndZ, -10)
                hi = If(hasOtherSide, finalBound(looks(look).BH.HiBndZ, 10), 10)
            End If
            Dim t As Double = 0
            Dim z As Double = 0
            Dim maxInfo As Double = finalBound(looks(look).InfoMaxVal, 0)
            If look > 0 Then
                If looks(look).InfoPropsAct IsNot Nothing AndAlso look <= UBound(looks(look).InfoPropsAct) Then
                    t = looks(look).InfoPropsAct(look)
                End If
                z = looks(look).Z
            End If
            For i As Integer = 1 To numDels
                Dim drift As Double = 0
                If maxInfo > 0 Then
                    If looks(0).Del IsNot Nothing AndAlso i <= UBound(looks(0).Del) Then
                        drift = looks(0).Del(i).Delta * Math.Sqrt(maxInfo)
                    End If
                ElseIf looks(look).Del IsNot Nothing AndAlso i <= UBound(looks(look).Del) Then
                    drift = looks(look).Del(i).Drift
                End If
                If z = -1.7E+308 Then
                    looks(look).CPwr(i) = 0
                ElseIf t >= 1 Then
                    looks(look).CPwr(i) = If(z >= hi Or z <= lo, 1, 0)
                Else
                    Dim mean As Double = z * Math.Sqrt(t) + drift * (1 - t)
                    Dim sd As Double = Math.Sqrt(1 - t)
                    looks(look).CPwr(i) = 1 - DistributionFunctions.NormalCdf((hi - mean) / sd) +
                                          DistributionFunctions.NormalCdf((lo - mean) / sd)
                End If
            Next i
        Next look

        For look As Integer = 0 To lastLook
            looks(look).PPwr = If(numDels >= 1, looks(0).CPwr(1), 0)
        Next look

        Dim f As Integer = looks(0).NumStagesFinal
        If f >= 1 And f <= lastLook Then
            With looks(f)
                .CIAlpha = looks(0).CIAlpha
                .CILevelB = 1 - .CIAlpha
                .PValueLowerOrUpper = .AlternativeHypo
                Dim up As Boolean = (.BE.TestDirection = 1)
                Dim effBnd() As Double = If(up, .BE.HiBndZ, .BE.LoBndZ)
                Dim harmBnd() As Double = If(hasOtherSide, If(up, .BH.LoBndZ, .BH.HiBndZ), Nothing)
                .DeltaCI = ComputeLookInterval(looks(f), f, effBnd, harmBnd, If(up, 1, -1), panel)
                If harmBnd IsNot Nothing Then
                    .CILevelB2 = .CILevelB
                    .DeltaCI2 = ComputeLookInterval(looks(f), f, harmBnd, effBnd, If(up, -1, 1), panel)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The interval (1 lower, 2 upper) of level look.CILevelB at look stage, by the stage-wise
    ''' ordering of PowerBoundaryTools.ComputeConfidenceBounds: far holds the boundaries of the side
    ''' searched, near those of the other side (Nothing: none, -10). For a side below zero (sign -1)
    ''' Z and the boundaries are mirrored and the bounds mirrored back. The routine's bounds are in
    ''' units of Z over the square root of the look's information InfoVal; times that root and the
    ''' look's own error SDdiff they are in Diff's units, as Z is Diff over SDdiff (the t, proportion
    ''' and survival designs plan InfoVal from the design's values, not from that error). At a first
    ''' look it is the fixed-sample interval Diff -/+ z(1 - CIAlpha / 2) SE: Diff 1, SE 0.7071068 at
    ''' 95% gives -0.3859, 2.3859.
    ''' </summary>
    Private Function ComputeLookInterval(ByVal look As LookType, ByVal stage As Integer, ByVal far() As Double, ByVal near() As Double, ByVal sign As Integer, ByVal panel As ZENDEZO.PanelFrm) As Double()
        Dim hi(stage), lo(stage), bounds(2) As Double
        For k As Integer = 1 To stage
            hi(k) = sign * far(k)
            lo(k) = If(near Is Nothing, -10, sign * near(k))
        Next k
        PowerBoundaryTools.ComputeConfidenceBounds(look.CILevelB, sign * look.Z, stage, look.InfoVal, lo, hi, 0.0000001, bounds, 200, panel)
        Dim toDiff As Double = Math.Sqrt(look.InfoVal(stage)) * look.SDdiff
        bounds(1) = bounds(1) * toDiff
        bounds(2) = bounds(2) * toDiff
        Return If(sign = 1, bounds, New Double() {0, -bounds(2), -bounds(1)})
    End Function

End Module
End Namespace
