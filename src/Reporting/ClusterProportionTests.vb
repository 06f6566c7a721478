Namespace Reporting
''' <summary>
''' Comparison of two proportions measured on the same clusters (ClusterReportBuilder): each
''' cluster gives, for both groups, the counts of the two outcomes, and the proportions, their
''' variances and their covariance are ratio estimates over the clusters.
''' </summary>
Module ClusterProportionTests

    ''' <summary>
    ''' From N(group, cluster, outcome) of NClusters clusters, with outcome PFlag counted as a
    ''' success: the proportions P(1), P(2) with their standard errors and confidence limits, the
    ''' covariance COV, the difference DiffP with its standard error, limits, z test (Z, ProbZ,
    ''' Decision at AlphaH) and the equivalence test of the difference against EDiff's bounds
    ''' (EDiff.Z is the critical value of the one-sided tests).
    ''' </summary>
    Public Sub ComputeClusterComparison(ByRef comparison As AnalysisModels.BinClusType)
        Dim k, g, i As Integer
        Dim total(2), successes(2), residual(2) As Double
        Dim n, x, factor, crossSum, zCI As Double
        With comparison
            k = .NClusters
            ReDim .P(2), .SDP(2), .VarP(2), .CIP(2)
            For g = 1 To 2
                total(g) = 0
                successes(g) = 0
                For i = 1 To k
                    total(g) = total(g) + .N(g, i, 1) + .N(g, i, 2)
                    successes(g) = successes(g) + .N(g, i, .PFlag)
                Next i
                If total(g) > 0 Then .P(g) = successes(g) / total(g) Else .P(g) = -1.7E+308
            Next g
            .NIn = total(1) + total(2)

            If k < 2 Or total(1) <= 0 Or total(2) <= 0 Then
                For g = 1 To 2
                    .SDP(g) = -1.7E+308
                    .CIP(g).Lower = -1.7E+308
                    .CIP(g).Upper = -1.7E+308
                Next g
                .COV = -1.7E+308
                .DiffP = -1.7E+308
                .SDDiff = -1.7E+308
                .CIDiff.Lower = -1.7E+308
                .CIDiff.Upper = -1.7E+308
                .Z = -1.7E+308
                .ProbZ = -1.7E+308
                .Decision = StringTable.ReadString(167297)
                .EDiff.CI.Lower = -1.7E+308
                .EDiff.CI.Upper = -1.7E+308
                .EDiff.PValue = -1.7E+308
                .EDiff.PValue1 = -1.7E+308
                .EDiff.PValue2 = -1.7E+308
                .EDiff.Decision = StringTable.ReadString(167297)
                .EDiff.Decision1 = StringTable.ReadString(167297)
                .EDiff.Decision2 = StringTable.ReadString(167297)
                Exit Sub
            End If

            ' Variances and covariance of the ratio estimates: K / (K - 1) times the sum over the
            ' clusters of the residual successes, divided by the group totals.
            factor = k / (k - 1)
            crossSum = 0
            residual(1) = 0
            residual(2) = 0
            For i = 1 To k
                Dim d1 As Double = .N(1, i, .PFlag) - .P(1) * (.N(1, i, 1) + .N(1, i, 2))
                Dim d2 As Double = .N(2, i, .PFlag) - .P(2) * (.N(2, i, 1) + .N(2, i, 2))
                residual(1) = residual(1) + d1 * d1
                residual(2) = residual(2) + d2 * d2
                crossSum = crossSum + d1 * d2
            Next i
            zCI = Math.Abs(DistributionFunctions.NormalQuantile(.AlphaCI / 2))
            .ZAlphaCI = zCI
            For g = 1 To 2
                .VarP(g) = factor * residual(g) / (total(g) * total(g))
                .SDP(g) = Math.Sqrt(.VarP(g))
                .CIP(g).Lower = .P(g) - zCI * .SDP(g)
                .CIP(g).Upper = .P(g) + zCI * .SDP(g)
            Next g
            .COV = factor * crossSum / (total(1) * total(2))
            .DiffP = .P(1) - .P(2)
            .VarDiff = .VarP(1) + .VarP(2) - 2 * .COV
            If .VarDiff < 0 Then .VarDiff = 0
            .SDDiff = Math.Sqrt(.VarDiff)
            .CIDiff.Lower = .DiffP - zCI * .SDDiff
            .CIDiff.Upper = .DiffP + zCI * .SDDiff

            If .SDDiff > 0 Then
                .Z = .DiffP / .SDDiff
                .ProbZ = 2 * DistributionFunctions.NormalCdf(-Math.Abs(.Z))
                If .ProbZ <= .AlphaH Then .Decision = StringTable.ReadString(202321) Else .Decision = StringTable.ReadString(202328)
            Else
                .Z = -1.7E+308
                .ProbZ = -1.7E+308
                .Decision = StringTable.ReadString(167297)
            End If

            ' Two one-sided tests of the difference against the equivalence bounds.
            .EDiff.CI.Lower = .DiffP - .EDiff.Z * .SDDiff
            .EDiff.CI.Upper = .DiffP + .EDiff.Z * .SDDiff
            If .SDDiff > 0 Then
                x = (.DiffP - .EDiff.LowBound) / .SDDiff
                .EDiff.PValue1 = DistributionFunctions.NormalCdf(-x)
                n = (.EDiff.UpBound - .DiffP) / .SDDiff
                .EDiff.PValue2 = DistributionFunctions.NormalCdf(-n)
                .EDiff.PValue = Math.Max(.EDiff.PValue1, .EDiff.PValue2)
            Else
                .EDiff.PValue1 = -1.7E+308
                .EDiff.PValue2 = -1.7E+308
                .EDiff.PValue = -1.7E+308
            End If
            If .EDiff.CI.Lower >= .EDiff.LowBound And .EDiff.CI.Upper <= .EDiff.UpBound Then
                .EDiff.Decision = StringTable.ReadString(202321)
            Else
                .EDiff.Decision = StringTable.ReadString(202328)
            End If
            If .EDiff.CI.Lower >= .EDiff.LowBound Then
                .EDiff.Decision1 = StringTable.ReadString(202321)
            Else
                .EDiff.Decision1 = StringTable.ReadString(202328)
            End If
            If .EDiff.CI.Upper <= .EDiff.UpBound Then
                .EDiff.Decision2 = StringTable.ReadString(202321)
            Else
                .EDiff.Decision2 = StringTable.ReadString(202328)
            End If
        End With
    End Sub

    ''' <summary>
    ''' count / total in the given format; with no positive total the missing value is
    ''' formatted.
    ''' </summary>
    Public Function FormatRatio(ByVal count As Double, ByVal total As Double, ByVal formatText As String) As String
        If total > 0 Then
            Return ListSamples.FormatNumberValue(count / total, formatText)
        End If
        Return ListSamples.FormatNumberValue(-1.7E+308, formatText)
    End Function

End Module
End Namespace
