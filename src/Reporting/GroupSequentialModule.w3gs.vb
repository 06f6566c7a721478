Namespace Reporting
Partial Module GroupSequentialModule

    ''' <summary>
    ''' Fills the conditional power of every delta (CPwr(1) to CPwr(NumDels)) and the prior power
    ''' (PPwr) of looks 0 to looks(0).NumStagesData, the looks that hold data, once the final
    ''' boundaries are in the looks. The conditional power of a delta at look k is the chance that
    ''' the final statistic crosses the look's last upper boundary (BE.HiBndZ) or falls below its
    ''' last lower boundary (BE.LoBndZ), given the look's Z and information fraction t =
    ''' InfoPropsAct(k), when the delta's drift (its expected final Z) holds: the final Z is normal
    ''' with mean Z sqrt(t) + drift (1 - t) and variance 1 - t. Look 0 holds no data (t = 0), so its
    ''' conditional power is the power of the final test; PPwr of every look is that power for the
    ''' first (design) delta. A boundary that a look does not hold counts as 10 (upper) or -10
    ''' (lower), which no statistic crosses. A look whose Z is missing (-1.7E+308) or whose
    ''' information is complete (t = 1) counts 1 when its Z lies beyond a boundary, else 0.
    ''' </summary>
    Friend Sub ComputeConditionalPowers(ByVal looks() As LookType)
        Dim numStages As Integer = looks(0).NumStages
        Dim lastLook As Integer = Math.Min(looks(0).NumStagesData, UBound(looks))
        Dim numDels As Integer = looks(0).NumDels
        Dim finalBound = Function(bounds() As Double, missing As Double) _
            If(bounds IsNot Nothing AndAlso numStages <= UBound(bounds), bounds(numStages), missing)

        For look As Integer = 0 To lastLook
            ReDim looks(look).CPwr(numDels)
            Dim hi As Double = finalBound(looks(look).BE.HiBndZ, 10)
            Dim lo As Double = finalBound(looks(look).BE.LoBndZ, -10)
            Dim t As Double = 0
            Dim z As Double = 0
            If look > 0 Then
                If looks(look).InfoPropsAct IsNot Nothing AndAlso look <= UBound(looks(look).InfoPropsAct) Then
                    t = looks(look).InfoPropsAct(look)
                End If
                z = looks(look).Z
            End If
            For i As Integer = 1 To numDels
                Dim drift As Double = 0
                If looks(look).Del IsNot Nothing AndAlso i <= UBound(looks(look).Del) Then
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
    End Sub

End Module
End Namespace
