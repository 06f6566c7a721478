' Computes the critical value for simultaneous comparisons among group means as the root of a
' probability function, with all routines sharing the tables in _probTables.
' InitializeCoefficients fills that shared state (error degrees of freedom, its half and
' log-gamma, and per-group coefficients A, B and C). It then gets two starting values from
' SetBoundaries and hands them to FindRootBracketed. ComputeProbability integrates
' EvaluateCorrectionTerm over a scale variable, or calls it once with scale 1 when the degrees of
' freedom exceed DFErrorMax. The other routines read fields that InitializeCoefficients sets, so
' it has to run first. Arrays are used from index 1.
Imports System.Math

Namespace Reporting
Partial Module StatTestReporter
    ''' <summary>
    ''' Shared by every routine here. DFerror, DFError2, LGDFE, Fact1, A, B and C are overwritten on
    ''' each InitializeCoefficients call. Fields this file never assigns, such as the node and
    ''' weight tables, Precision, DFErrorMax, IFact, Fact2 and Sqr2, are read as they stand.
    ''' </summary>
    Private _probTables As Distributions.MCProbType

    ''' <summary>
    ''' counts is indexed 1..groupCount, and for probType above 1 the last group is the reference.
    ''' pValue acts as a confidence level such as 0.95, judging by SetBoundaries' use of 0.5+0.5*p.
    ''' result receives the root FindRootBracketed finds.
    ''' </summary>
    Public Sub InitializeCoefficients(ByRef probType As Integer, ByRef groupCount As Integer, ByRef pValue As Double, ByRef counts As Integer(), ByRef result As Double)
        InitializeProbTables()
        'CmpPrb: COMPUTES PROBABILITY FOR D-F SO THAT CONFIDENCE INTERVALS CAN BE DETERMINED.

        Dim adjustedZ, baseZ As Double
        Dim model, iterations, status As Integer, k As Integer
        Dim comparisons, sides As Integer
        Dim root As Double
        Dim lastGroup As Integer
        Dim completeModel As Integer

        lastGroup = groupCount - 1
        ' probType 1 compares every pair two-sided, so 4 groups give 4*3/2 = 6 comparisons.
        ' probType 2 is one-sided and any other value two-sided, each against the last group,
        ' giving 3 comparisons for 4 groups. g*(g-1) is always even, so the division is exact.
        Select Case probType
            Case 1
                sides = 2
                model = 1
                comparisons = (groupCount * (groupCount - 1)) / 2
            Case 2
                sides = 1
                model = 2
                comparisons = groupCount - 1
            Case Else
                sides = 2
                model = 4
                comparisons = groupCount - 1
        End Select
        InitializeProbTables()
        '----Compute Sigma(m_i-1)
        _probTables.DFerror = 0.0#
        ' DFerror is the sum of (n_k - 1): counts 10,10,10,10 give 36, so DFError2 = 18 and LGDFE
        ' = LogGamma(18), both cached for ComputeProbability.
        For k = 1 To groupCount
            _probTables.DFerror += (counts(k) - 1)
        Next
        _probTables.DFError2 = _probTables.DFerror / 2.0#
        _probTables.LGDFE = SpecialFunctions.LogGamma(_probTables.DFError2)
        ' Coefficients exist only for groups 1..groupCount-1. Against the reference group, A(k) =
        ' sqrt(n_k/(n_k+n_g)); with all counts 10 that is about 0.7071, and C(k) = 1/sqrt(1-0.5)
        ' is about 1.414. All-pairs uses 1/Sqr2 for every group. A(k)^2, plus B(k)^2 when IFact is
        ' 2, must stay below 1 for C(k) to be finite.
        For k = 1 To lastGroup
            If probType > 1 Then
                _probTables.Fact1(k) = Sqrt(counts(k) / (counts(k) + counts(groupCount)))
            Else
                _probTables.Fact1(k) = 1.0# / _probTables.Sqr2
            End If

            _probTables.A(k) = _probTables.Fact1(k)
            If _probTables.IFact <> 2 Then
                _probTables.C(k) = 1.0# / Sqrt(1.0# - _probTables.A(k) * _probTables.A(k))
            Else
                _probTables.B(k) = _probTables.Fact2(k)
                _probTables.C(k) = 1.0# / Sqrt(1.0# - _probTables.A(k) * _probTables.A(k) - _probTables.B(k) * _probTables.B(k))
            End If
        Next

        ' SetBoundaries reads DFerror, so it has to follow the loop above; its baseZ and adjustedZ
        ' are passed on to the root search.
        SetBoundaries(comparisons, probType, sides, pValue, adjustedZ, baseZ)
        If _probTables.IFact <> 2 Then
            FindRootBracketed(model, groupCount, pValue, adjustedZ, baseZ, root, iterations, status)
            result = root
        Else
            ' When IFact is 2 the B coefficients are in play, so the search uses the
            ' two-dimensional model 3 whatever probType chose.
            completeModel = 3
            FindRootBracketed(completeModel, groupCount, pValue, adjustedZ, baseZ, root, iterations, status)
            result = root
        End If
    End Sub

    ''' <summary>
    ''' Returns a weighted sum over nodes ZH with weights Wh, divided by sqrt(pi), or by pi for the
    ''' two-dimensional model 3, for a shift of critical*scale. Models 1, 3 and 4 take differences
    ''' between arguments shifted by +shift and -shift; model 2 uses only +shift. An unknown model
    ''' gives 0.
    ''' </summary>
    Public Function EvaluateCorrectionTerm(ByRef model As Integer, ByRef groupCount As Integer, ByRef critical As Double, ByRef scale As Double) As Double
        'EvaluateCorrectionTerm = D - F PROBABILITY.
        '----INITIALIZE WITH CORRECT PATH FOR THREE MODELS-----
        'EQUAL, COMPLETE, UNEQUAL VARIANCES
        Dim termA, termB, term, shift, total As Double
        Dim k, row As Integer
        Dim grp, col, power As Integer
        Dim result As Double
        Dim gridSize, lastCell, gridSize2 As Integer
        Dim complements(), products(), args(), cellProducts(), cellComplements() As Double

        Dim pointCount As Integer
        Select Case model
            Case 1
                power = groupCount - 1
                shift = critical * scale

                ReDim args(_probTables.PD + _probTables.PD)
                ReDim complements(_probTables.PD + _probTables.PD)

                ' Model 1 uses only A(1) and C(1), so all groups are treated alike. The first PD
                ' slots hold unshifted arguments and the next PD slots the shifted ones, so one
                ' ComputeComplements call covers both.
                For k = 1 To _probTables.PD
                    term = _probTables.A(1) * _probTables.ZH(k)
                    args(k) = -term * _probTables.C(1)
                    args(k + _probTables.PD) = -(term - shift) * _probTables.C(1)
                Next

                pointCount = _probTables.PD + _probTables.PD
                ComputeComplements(pointCount, args, complements, _probTables.Precision)

                total = 0.0#
                For k = 1 To _probTables.PD
                    ' Each node's difference is raised to groupCount-1 and the sum is multiplied
                    ' by groupCount; with 4 groups each difference is cubed and the total
                    ' multiplied by 4.
                    total += (complements(k) - complements(k + _probTables.PD)) ^ power * _probTables.Wh(k)
                Next
                total = groupCount * total
                result = total / Sqrt(3.14159265358979)

            Case 2
                ReDim args(_probTables.PD)
                ReDim complements(_probTables.PD + _probTables.PD)
                ReDim products(_probTables.PD)

                power = (groupCount - 1)
                shift = (critical * scale)
                ' products starts at 1 at every node, and each of the groupCount-1 groups
                ' multiplies in its own factor using its own A and C.
                For k = 1 To _probTables.PD
                    products(k) = 1.0#
                Next

                For grp = 1 To power
                    For k = 1 To _probTables.PD
                        term = (_probTables.A(grp) * _probTables.ZH(k))
                        args(k) = (-(term + shift) * _probTables.C(grp))
                    Next

                    ' Only the first PD entries of args and complements are used in this model.
                    ComputeComplements(_probTables.PD, args, complements, _probTables.Precision)
                    For k = 1 To _probTables.PD
                        products(k) *= complements(k)
                    Next

                Next
                total = 0.0#
                For k = 1 To _probTables.PD
                    total += (products(k) * _probTables.Wh(k))
                Next
                result = total / Sqrt(3.14159265358979)

            Case 3
                ' Model 3 uses a fixed 24 by 24 grid, so ZH and Wh need at least 24 entries. Cell
                ' k maps to row = k Mod 24 + 1 and col = k \ 24 + 1: k = 0 gives (1,1), k = 23
                ' gives (24,1) and k = 25 gives (2,2).
                gridSize = 24 * 24
                gridSize2 = gridSize + gridSize
                lastCell = gridSize - 1

                ReDim args(gridSize2)
                ReDim cellProducts(gridSize)
                ReDim cellComplements(gridSize2)

                power = groupCount - 1
                shift = critical * scale
                For k = 1 To gridSize
                    cellProducts(k) = 1.0#
                Next
                For grp = 1 To power
                    For k = 0 To lastCell
                        row = k Mod 24 + 1
                        col = (k + 1 - row) \ 24 + 1
                        termA = _probTables.A(grp) * _probTables.ZH(row)
                        termB = _probTables.B(grp) * _probTables.ZH(col)
                        args(k + 1) = (-(termA + termB + shift) * _probTables.C(grp))
                        ' The second half of args, offset by gridSize, holds the arguments shifted
                        ' the other way. That way cellComplements(k) - cellComplements(k +
                        ' gridSize) pairs values for the same cell.
                        args(k + gridSize + 1) = (-(termA + termB - shift) * _probTables.C(grp))
                    Next

                    ComputeComplements(gridSize2, args, cellComplements, _probTables.Precision)
                    For k = 1 To gridSize
                        cellProducts(k) *= (cellComplements(k) - cellComplements(k + gridSize))
                    Next
                Next
                total = 0.0#
                For k = 0 To lastCell
                    row = k Mod 24 + 1
                    col = (k + 1 - row) \ 24 + 1
                    ' Each cell is weighted by the product of its row and column weights, and the
                    ' double sum is divided by pi instead of sqrt(pi).
                    total += cellProducts(k + 1) * _probTables.Wh(row) * _probTables.Wh(col)
                Next
                result = total / 3.14159265358979

            Case 4
                ReDim args(_probTables.PD + _probTables.PD)
                ReDim complements(_probTables.PD + _probTables.PD)
                ReDim products(_probTables.PD)

                power = (groupCount - 1)
                shift = (critical * scale)
                For k = 1 To _probTables.PD
                    products(k) = 1.0#
                Next
                For grp = 1 To power
                    For k = 1 To _probTables.PD
                        term = _probTables.A(grp) * _probTables.ZH(k)
                        ' Like model 1, but each group uses its own A and C, and the per-group
                        ' differences are multiplied together instead of one difference being
                        ' raised to a power.
                        args(k) = -(term + shift) * _probTables.C(grp)
                        args(k + _probTables.PD) = -(term - shift) * _probTables.C(grp)
                    Next

                    pointCount = _probTables.PD + _probTables.PD
                    ComputeComplements(pointCount, args, complements, _probTables.Precision)
                    For k = 1 To _probTables.PD
                        products(k) *= (complements(k) - complements(k + _probTables.PD))
                    Next
                Next
                total = 0.0#
                For k = 1 To _probTables.PD
                    total += products(k) * _probTables.Wh(k)
                Next
                result = total / Sqrt(3.14159265358979)
            Case Else
                result = 0.0#
        End Select
        EvaluateCorrectionTerm = result
    End Function

    ''' <summary>
    ''' Splits the probability across two tails before the quantile call: 0.05 asks ComputeQuantile
    ''' for 0.025. Callers pass a two-sided tail.
    ''' </summary>
    Public Function ComputeAbsQuantile(ByRef probability As Double, ByRef degreesOfFreedom As Double) As Double
        '----Z IS ALWAYS POSITIVE, SO GET THE ABSOLUTE VALUE.

        Dim result As Double
        Dim halfProb As Double
        halfProb = (probability / 2.0#)
        result = System.Math.Abs(DistributionFunctions.ComputeQuantile(halfProb, degreesOfFreedom))
        ComputeAbsQuantile = result
    End Function

    ''' <summary>
    ''' probability is a confidence level, and adjustedZ and baseZ are outputs. baseZ is the cutoff
    ''' for a single comparison and adjustedZ the cutoff spread across all comparisons. Above
    ''' DFErrorMax normal quantiles are used, otherwise ComputeAbsQuantile with DFerror degrees of
    ''' freedom. For probType 1 with one side, both outputs are left as passed in.
    ''' </summary>
    Public Sub SetBoundaries(ByRef comparisons As Integer, ByRef probType As Integer, ByRef sides As Integer, ByRef probability As Double, ByRef adjustedZ As Double, ByRef baseZ As Double)
        Dim tail As Double
        Select Case probType

            Case 1
                '=== ONE VARIABLE ===
                If sides <> 1 Then

                    If (_probTables.DFerror > _probTables.DFErrorMax) Then
                        baseZ = DistributionFunctions.NormalQuantile(0.5 + 0.5 * probability)
                        ' The per-comparison level is probability^(1/comparisons): 0.95 over 6
                        ' comparisons gives about 0.99149, so the normal quantile is taken at
                        ' about 0.99575.
                        adjustedZ = DistributionFunctions.NormalQuantile(0.5 + 0.5 * System.Math.Exp(System.Math.Log(probability) / comparisons))
                    Else
                        baseZ = ComputeAbsQuantile(1.0# - probability, _probTables.DFerror)
                        adjustedZ = ComputeAbsQuantile(1.0# - System.Math.Exp(System.Math.Log(probability) / comparisons), _probTables.DFerror)
                    End If


                End If

            Case Else
                '=== Two or MORE ===
                If sides = 1 Then
                    '===One sided ===
                    If _probTables.DFerror > _probTables.DFErrorMax Then
                        baseZ = DistributionFunctions.NormalQuantile(probability)
                        adjustedZ = DistributionFunctions.NormalQuantile(1.0# - (1.0# - probability) / comparisons)
                    Else
                        ' tail = 2 - 2p is halved again inside ComputeAbsQuantile, so p = 0.95
                        ' puts 0.05 in one tail. Dividing by 3 comparisons puts about 0.01667
                        ' there for adjustedZ.
                        tail = 2.0# - probability - probability
                        baseZ = ComputeAbsQuantile(tail, _probTables.DFerror)
                        tail = tail / comparisons
                        adjustedZ = ComputeAbsQuantile(tail, _probTables.DFerror)
                    End If

                Else
                    '===Two sided ===
                    If _probTables.DFerror > _probTables.DFErrorMax Then
                        baseZ = DistributionFunctions.NormalQuantile(0.5 + 0.5 * probability)
                        adjustedZ = DistributionFunctions.NormalQuantile(1.0# - 0.5 * (1.0# - probability) / comparisons)
                    Else
                        ' With p = 0.95, tail is 0.05, split to 0.025 per side. Over 3 comparisons
                        ' it becomes about 0.01667, or 0.00833 per side.
                        tail = 1.0# - probability
                        baseZ = ComputeAbsQuantile(tail, _probTables.DFerror)
                        tail = tail / comparisons
                        adjustedZ = ComputeAbsQuantile(tail, _probTables.DFerror)
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Averages EvaluateCorrectionTerm over the scale variable, using PD nodes Pl and weights Wl
    ''' mapped from [-1, 1] onto [lowerLimit, upperBound]. A non-negative upperLimit replaces the
    ''' computed upper bound.
    ''' </summary>
    Public Function ComputeProbability(ByRef model As Integer, ByRef groupCount As Integer, ByRef critical As Double, ByRef upperLimit As Double) As Double
        Dim term As Double
        Dim total As Double
        Dim k As Integer
        Dim weighted As Double

        Dim lowerTail As Double
        Dim upperTail As Double
        Dim halfDf As Double
        Dim logGammaHalfDf As Double
        Dim scaled As Double

        Dim lowerLimit, logDensity As Double
        Dim upperBound As Double
        Dim sqrtDf As Double
        Dim halfWidth As Double
        Dim point As Double
        Dim result As Double
        Dim width As Double

        ' Tail levels handed to TruncatedMean. Each bound is sqrt(0.5 * value), the same
        ' square-root-of-half transform under which point's density is written below.
        lowerTail = 0.000005
        upperTail = 0.999995

        sqrtDf = System.Math.Sqrt(_probTables.DFerror)
        ' Above DFErrorMax the scale is fixed at 1 and no integration is done.
        If _probTables.DFerror > _probTables.DFErrorMax Then
            result = EvaluateCorrectionTerm(model, groupCount, critical, 1.0#)
        Else
            halfDf = _probTables.DFError2
            logGammaHalfDf = _probTables.LGDFE
            lowerLimit = Sqrt((1.0# / 2.0#) * DistributionFunctions.TruncatedMean(lowerTail, _probTables.DFerror))

            If upperLimit >= 0.0# Then
                upperBound = upperLimit
            Else
                upperBound = Sqrt((1.0# / 2.0#) * DistributionFunctions.TruncatedMean(upperTail, _probTables.DFerror))
            End If

            width = upperBound - lowerLimit
            halfWidth = (1.0# / 2.0#) * width
            total = 0.0#
            For k = 1 To _probTables.PD

                ' Maps node Pl(k) from [-1, 1]: Pl = -1 gives lowerLimit and Pl = 1 gives
                ' upperBound.
                point = halfWidth * (1.0# + _probTables.Pl(k)) + lowerLimit
                ' If point is sqrt(X/2), scaled = sqrt(2)*point/sqrt(DFerror) equals
                ' sqrt(X/DFerror).
                scaled = _probTables.Sqr2 * point / sqrtDf
                term = EvaluateCorrectionTerm(model, groupCount, critical, scaled)

                ' Log of point^(DFerror-1)*exp(-point^2)/Gamma(DFerror/2), kept in logs so the
                ' power and gamma terms cannot overflow. Multiplying by width, twice the
                ' half-width of the mapping, supplies the factor 2. That makes 2*exp(logDensity)
                ' the density of sqrt(X/2) for X chi-square with DFerror degrees of freedom.
                logDensity = (_probTables.DFerror - 1.0#) * System.Math.Log(point) - point * point - logGammaHalfDf
                weighted = term * System.Math.Exp(logDensity) * width * _probTables.Wl(k)
                total = total + weighted

            Next
            result = total
        End If

        ComputeProbability = result
    End Function

End Module
End Namespace
