' Rank-based tests comparing groups of values stored row by row in a 1-based two-dimensional
' array, with each row's count held in a matching numValues array. EqualVarianceTest ranks each
' value's absolute deviation from its group mean across all groups. It turns per-group sums of
' squared ranks into a chi-square statistic and p-value for equal spread.
' MannWhitneyKolmogorovTest pools two rows, ranks them with averaged ties, and derives two-sample
' Kolmogorov–Smirnov differences and rank sums before handing the result to MannWhitneyTest.
' InitMannWhitneyResult must run first, because the test writes into the result's arrays at
' indices 1 and 2.
Namespace Reporting
Partial Module MultiGroupAnalysis

    ''' <summary>
    ''' Faccept ends as 1 when no test is run, 2 when the upper-tail probability is at least Alpha,
    ''' and 3 when it is below. No test runs when a group exceeds GlobalSettings.MaximumRowHeight,
    ''' there are no values, there is one group, or there are no more values than groups. As a side
    ''' effect, numValues(0) is overwritten with the running total.
    ''' </summary>
    Public Sub EqualVarianceTest(ByRef numGroups As Integer, ByRef data(,) As Double, ByRef numValues() As Integer, ByRef equalVariance As GroupSequentialModule.EqualVarianceType)
        Dim chiSquare As Double
        Dim rankVariance As Double
        Dim meanSquaredRank As Double
        Dim degreesOfFreedom As Integer
        Dim groupOfValue() As Integer
        Dim groupIndex As Integer
        Dim valueIndex As Integer
        Dim previousValue As Double
        Dim sumSquaredRanks As Double
        Dim fourthPower As Double
        Dim squaredRank As Double
        Dim groupSquaredRankSums() As Double
        Dim sumFourthPowers As Double
        Dim maxGroupSize As Integer
        Dim tieCorrection As Double
        Dim totalCount As Double
        Dim tieCount As Integer
        Dim numTieSets As Integer
        Dim countPlusOne As Integer
        Dim valueCount As Integer
        Dim absDeviations() As Double
        Dim sortOrder() As Integer
        Dim totalValues As Double

        Dim sortedIndex As Integer
        Dim ranks() As Double
        Dim weightedSumSquares As Double
        Dim tieRankSum As Double
        Dim absDifference(,) As Double
        Dim groupAbsDiffSums(), groupMeans() As Double

        ReDim groupMeans(numGroups)
        ' Default outcome; every early Exit Sub below leaves it in place.
        equalVariance.Faccept = 1
        numValues(0) = 0
        groupMeans(0) = 0
        For groupIndex = 1 To numGroups
            ' Leaving here can leave numValues(0) holding only a partial total.
            If numValues(groupIndex) > GlobalSettings.MaximumRowHeight Then
                Exit Sub
            End If
            If numValues(groupIndex) > 0 Then
                numValues(0) = numValues(0) + numValues(groupIndex)
                groupMeans(groupIndex) = 0
                For valueIndex = 1 To numValues(groupIndex)
                    groupMeans(groupIndex) = groupMeans(groupIndex) + data(groupIndex, valueIndex)
                Next valueIndex
                ' The raw group sum is added to the grand total before it is turned into the group
                ' mean on the next line.
                groupMeans(0) = groupMeans(0) + groupMeans(groupIndex)
                groupMeans(groupIndex) = groupMeans(groupIndex) / numValues(groupIndex)
            End If
        Next groupIndex
        ' numValues(0) now holds the count over all groups, so this catches input with no values
        ' at all.
        If numGroups < 1 Or numValues(0) <= 0 Then 'if the parameters are not appropriate force a return with the default value
            Exit Sub
        End If
        totalCount = numValues(0)
        groupMeans(0) = groupMeans(0) / numValues(0)
        ' Reading index 1 is valid because the check above guarantees at least one group.
        maxGroupSize = numValues(1)
        For groupIndex = 2 To numGroups
            If numValues(groupIndex) > maxGroupSize Then
                maxGroupSize = numValues(groupIndex)
            End If
        Next groupIndex
        ' Ranking proceeds only with more observations than groups; otherwise Faccept stays 1.
        If numGroups < totalCount Then
            ReDim absDifference(numGroups, maxGroupSize)
            ReDim groupAbsDiffSums(numGroups)
            For groupIndex = 1 To numGroups
                For valueIndex = 1 To numValues(groupIndex)
                    absDifference(groupIndex, valueIndex) = Math.Abs(data(groupIndex, valueIndex) - groupMeans(groupIndex))
                    groupAbsDiffSums(groupIndex) = groupAbsDiffSums(groupIndex) + absDifference(groupIndex, valueIndex)
                Next valueIndex
            Next groupIndex
            MatrixPrintHelpers.SortRowsByLength(numGroups, numValues, absDifference)
            ReDim absDeviations(CInt(numValues(0)))
            ReDim sortOrder(CInt(numValues(0)))
            ReDim groupOfValue(CInt(numValues(0)))
            valueCount = 0
            For groupIndex = 1 To numGroups
                For valueIndex = 1 To numValues(groupIndex)
                    valueCount = valueCount + 1
                    absDeviations(valueCount) = absDifference(groupIndex, valueIndex)
                    ' sortOrder starts as the identity, and groupOfValue records the source group
                    ' of each flattened position so squared ranks can later be credited back to
                    ' their group.
                    sortOrder(valueCount) = valueCount
                    groupOfValue(valueCount) = groupIndex
                Next valueIndex
            Next groupIndex
            totalValues = valueCount
            ' The ranking loop below reads sortOrder(k) as the position of the k-th smallest
            ' deviation.
            ArraySorter.ArgSortDoubles(valueCount, absDeviations, sortOrder)
            ReDim ranks(valueCount)
            ' Starting one below the smallest value sends the first iteration into the Else
            ' branch, opening a new run.
            previousValue = absDeviations(sortOrder(1)) - 1
            tieCorrection = 0
            numTieSets = 0
            tieCount = 0
            tieRankSum = 0
            For groupIndex = 1 To valueCount
                sortedIndex = sortOrder(groupIndex)
                ranks(sortedIndex) = groupIndex
                If absDeviations(sortedIndex) = previousValue Then
                    tieCount = tieCount + 1
                    tieRankSum = tieRankSum + groupIndex
                    ' A run that reaches the last position has no later value to close it, so it
                    ' is closed here; offsets 0 to tieCount-1 include the current position.
                    If groupIndex = valueCount Then
                        If tieCount > 1 Then
                            tieRankSum = tieRankSum / tieCount
                            For valueIndex = 0 To tieCount - 1
                                ranks(sortOrder(groupIndex - valueIndex)) = tieRankSum
                            Next valueIndex
                            numTieSets = numTieSets + 1
                            tieCorrection = tieCorrection + tieCount * (tieCount * tieCount - 1.0#)
                        End If
                    End If
                Else
                    ' This closes the previous run, with offsets 1 to tieCount pointing back
                    ' before the current position. For sorted deviations 2, 5, 5, 7 at positions
                    ' 1–4: when 7 arrives, tieRankSum is 2+3=5 and tieCount is 2. Both 5s get rank
                    ' 2.5, and tieCorrection grows by 2·(4−1)=6.
                    If tieCount > 1 Then
                        tieRankSum = tieRankSum / tieCount
                        For valueIndex = 1 To tieCount
                            ranks(sortOrder(groupIndex - valueIndex)) = tieRankSum
                        Next valueIndex
                        tieCorrection = tieCorrection + tieCount * (tieCount * tieCount - 1.0#)
                        numTieSets = numTieSets + 1
                    End If
                    tieCount = 1
                    previousValue = absDeviations(sortedIndex)
                    tieRankSum = groupIndex
                End If
            Next groupIndex
            ReDim groupSquaredRankSums(numGroups)
            For groupIndex = 1 To numGroups
                groupSquaredRankSums(groupIndex) = 0
            Next groupIndex
            countPlusOne = valueCount + 1
            sumFourthPowers = 0
            For groupIndex = 1 To valueCount
                ' Each squared rank is added to its group's sum, and its square (the fourth power
                ' of the rank) feeds the variance below.
                squaredRank = ranks(groupIndex) * ranks(groupIndex)
                groupSquaredRankSums(groupOfValue(groupIndex)) = groupSquaredRankSums(groupOfValue(groupIndex)) + squaredRank
                fourthPower = squaredRank * squaredRank
                sumFourthPowers = sumFourthPowers + fourthPower
            Next groupIndex
            sumSquaredRanks = 0
            weightedSumSquares = 0
            For groupIndex = 1 To numGroups
                sumSquaredRanks = sumSquaredRanks + groupSquaredRankSums(groupIndex)
                If numValues(groupIndex) > 0 Then
                    ' Empty groups are skipped to avoid dividing by zero.
                    weightedSumSquares = weightedSumSquares + groupSquaredRankSums(groupIndex) * groupSquaredRankSums(groupIndex) / numValues(groupIndex)
                End If
            Next groupIndex
            ' With three untied values, ranks 1, 2, 3 give squares 1, 4, 9 and a mean of 14/3.
            meanSquaredRank = sumSquaredRanks / totalValues
            ' Sample variance of the squared ranks, (Σr⁴ − N·mean²)/(N−1); the divisor is positive
            ' because N exceeds numGroups, which is at least 1.
            rankVariance = (sumFourthPowers - totalValues * meanSquaredRank * meanSquaredRank) / (totalValues - 1)
            ' The variance is zero when every squared rank is equal, for example when all
            ' deviations tie; the statistic is then set to 0 instead of dividing.
            If rankVariance <> 0 Then
                ' Between-group sum Σ S_i²/n_i − N·mean², scaled by that variance and referred to
                ' chi-square with numGroups−1 degrees of freedom.
                chiSquare = (weightedSumSquares - totalValues * meanSquaredRank * meanSquaredRank) / rankVariance
            Else
                chiSquare = 0
            End If
            degreesOfFreedom = numGroups - 1
            ' A single group gives nothing to compare, so Faccept remains 1.
            If numGroups > 1 Then
                equalVariance.FRatio = chiSquare
                equalVariance.FProb = 1 - DistributionFunctions.ChiSquareCdf(equalVariance.FRatio, CDbl(numGroups - 1))
                If equalVariance.FProb < equalVariance.Alpha Then
                    equalVariance.Faccept = 3
                Else
                    equalVariance.Faccept = 2
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns with result untouched if either group is empty or the combined count exceeds
    ''' GlobalSettings.MaximumRowHeight. Diff0 is read from result, so it must be set before the
    ''' call.
    ''' </summary>
    Public Sub MannWhitneyKolmogorovTest(ByRef group1 As Integer, ByRef group2 As Integer, ByRef data(,) As Double, ByRef numValues() As Integer, ByRef result As GroupSequentialModule.MannWhitneytype)
        'Calculate cumulative distribution function ratio difference
        Dim totalCount As Integer
        Dim diff12 As Double
        Dim diff21 As Double
        Dim absDiff As Double
        Dim cumProp1 As Double
        Dim nextIndex As Integer
        Dim cumProp2 As Double
        Dim tieCount As Double
        Dim ranks() As Double
        Dim tieRankSum As Double
        Dim previousValue As Double
        Dim position As Integer
        Dim swap As Double
        Dim sortedIndex As Integer
        Dim index As Integer
        Dim values() As Double
        Dim sortOrder() As Integer
        Dim totalValues As Double

        totalCount = numValues(group1) + numValues(group2)
        totalValues = totalCount
        If totalCount > GlobalSettings.MaximumRowHeight Or numValues(group1) = 0 Or numValues(group2) = 0 Then
            Exit Sub
        End If
        ' Equal sizes make group1 the G1 sample.
        If numValues(group1) <= numValues(group2) Then
            result.G1 = 1
            result.G2 = 2
        Else
            result.G1 = 2
            result.G2 = 1
        End If
        ' N(1) and N(2) always hold the sizes of group1 and group2, while G1 and G2 index the
        ' smaller and larger sample.
        result.N(1) = numValues(group1)
        result.N(2) = numValues(group2)
        values = New Double(totalCount) {}
        sortOrder = New Integer(totalCount) {}
        ' The smaller sample fills positions 1 to N(G1) and the larger follows, so later code
        ' tells the samples apart by position alone.
        For index = 1 To result.N(result.G1)
            If result.G1 = 1 Then
                values(index) = data(group1, index)
            Else
                values(index) = data(group2, index)
            End If
        Next index
        position = CInt(result.N(result.G1))
        For index = 1 To result.N(result.G2)
            position = position + 1
            If result.G1 = 2 Then
                ' The larger sample's values pass through ShiftValue with Diff0, negated when that
                ' sample is group1.
                values(position) = SpecialFunctions.ShiftValue(data(group1, index), -result.Diff0)
            Else
                values(position) = SpecialFunctions.ShiftValue(data(group2, index), result.Diff0)
            End If
        Next index
        ArraySorter.ArgSortDoubles(totalCount, values, sortOrder)
        ranks = New Double(totalCount) {}
        previousValue = values(sortOrder(1)) - 1
        result.Multiplicity = 0
        result.NumTieSets = 0
        cumProp1 = 0
        cumProp2 = 0
        result.ksmaxdiff12 = 0
        result.ksmaxdiff21 = 0
        result.KSMaxdiffAbs = 0
        For index = 1 To totalCount
            sortedIndex = sortOrder(index)
            ranks(sortedIndex) = index
            ' Positions beyond N(G1) belong to the larger sample; each value adds 1/n to its own
            ' sample's empirical distribution.
            If sortedIndex > result.N(result.G1) Then
                cumProp2 = cumProp2 + 1 / result.N(result.G2)
            Else
                cumProp1 = cumProp1 + 1 / result.N(result.G1)
            End If
            nextIndex = index + 1
            If nextIndex > totalCount Then
                nextIndex = 1
            End If
            ' Differences are checked only where a run of equal values ends, so tied values from
            ' both samples count together. nextIndex wraps to 1 only to stay in range, and the
            ' final index is always checked.
            If Not (values(sortedIndex) = values(sortOrder(nextIndex))) Or index = totalCount Then
                diff12 = cumProp1 - cumProp2
                diff21 = cumProp2 - cumProp1
                absDiff = Math.Abs(diff12)
                If diff12 > result.ksmaxdiff12 Then
                    result.ksmaxdiff12 = diff12
                End If
                If diff21 > result.ksmaxdiff21 Then
                    result.ksmaxdiff21 = diff21
                End If
                If absDiff > result.KSMaxdiffAbs Then
                    result.KSMaxdiffAbs = absDiff
                End If
            End If
            ' Ties are averaged as in EqualVarianceTest; Multiplicity accumulates t(t²−1) per tie
            ' set and NumTieSets counts the sets. tieCount starts at zero, and the sentinel routes
            ' the first pass to Else.
            If values(sortedIndex) = previousValue Then
                tieCount = tieCount + 1
                tieRankSum = tieRankSum + index
                If index = totalCount Then
                    If tieCount > 1.0# Then
                        tieRankSum = tieRankSum / tieCount
                        For position = 0 To CInt(tieCount - 1.0#)
                            ranks(sortOrder(index - position)) = tieRankSum
                        Next position
                        result.NumTieSets = result.NumTieSets + 1.0#
                        result.Multiplicity = result.Multiplicity + tieCount * (tieCount * tieCount - 1.0#)
                    End If
                End If
            Else
                If tieCount > 1.0# Then
                    tieRankSum = tieRankSum / tieCount
                    For position = 1 To CInt(tieCount)
                        ranks(sortOrder(index - position)) = tieRankSum
                    Next position
                    result.Multiplicity = result.Multiplicity + tieCount * (tieCount * tieCount - 1.0#)
                    result.NumTieSets = result.NumTieSets + 1.0#
                End If
                tieCount = 1.0#
                previousValue = values(sortedIndex)
                tieRankSum = index
            End If
        Next index
        ' cumProp1 followed the smaller sample, which is group2 when G1 is 2; swapping keeps
        ' ksmaxdiff12 as group1's cumulative proportion minus group2's.
        If result.G1 = 2 Then
            swap = result.ksmaxdiff12
            result.ksmaxdiff12 = result.ksmaxdiff21
            result.ksmaxdiff21 = swap
        End If
        ' With 25 values in each sample: 1.36·√50/√625 = 1.36·7.071/25 ≈ 0.385.
        If result.N(result.G1) > 20.0# And result.N(result.G2) > 20.0# Then
            result.KSProb95 = 1.36 * Math.Sqrt(result.N(result.G1) + result.N(result.G2)) / Math.Sqrt(result.N(result.G1) * result.N(result.G2))
        Else
            ' Smaller samples use a different closed form built from √(n1+n2) and √(n1·n2).
            result.KSProb95 = 0.5755946 + 0.98961563 * Math.Sqrt(result.N(result.G1) + result.N(result.G2))
            result.KSProb95 = result.KSProb95 / (1.0# + 0.78939096 * Math.Sqrt(result.N(result.G1) * result.N(result.G2)))
        End If
        result.ksprobExact = DistributionFunctions.SmirnovStatisticCdf(result.N(result.G1), result.N(result.G2), result.KSMaxdiffAbs)
        ' The one-sided probabilities halve the distribution value taken at each directional
        ' maximum.
        result.ksprobExactLessThan = DistributionFunctions.SmirnovStatisticCdf(result.N(result.G1), result.N(result.G2), result.ksmaxdiff12) / 2.0#
        result.ksprobExactGreaterThan = DistributionFunctions.SmirnovStatisticCdf(result.N(result.G1), result.N(result.G2), result.ksmaxdiff21) / 2.0#
        result.SumRanks(result.G1) = 0.0#
        ' Because the smaller sample was laid out first, ranks(1) to ranks(N(G1)) are its ranks.
        For index = 1 To result.N(result.G1)
            result.SumRanks(result.G1) = result.SumRanks(result.G1) + ranks(index)
        Next index
        ' Averaging ties keeps the rank total at N(N+1)/2. With N=5 the total is 15, so G1 ranks 1
        ' and 3 (sum 4) leave 11 for G2.
        result.SumRanks(result.G2) = totalValues * (totalValues + 1.0#) / 2.0# - result.SumRanks(result.G1)
        ' U = R − n(n+1)/2. In that example, G1 gets 4 − 3 = 1 and G2 gets 11 − 6 = 5, and the two
        ' sum to n1·n2 = 6.
        result.U(result.G1) = result.SumRanks(result.G1) - result.N(result.G1) / 2.0# * (result.N(result.G1) + 1.0#)
        result.U(result.G2) = result.SumRanks(result.G2) - result.N(result.G2) / 2.0# * (result.N(result.G2) + 1.0#)
        ' Called only after both U values and rank sums are filled in.
        MannWhitneyTest(result)
    End Sub

    ''' <summary>
    ''' newResult is used without New, so the type is a structure. Assigning it resets every field
    ''' of result, Diff0 included, while the ReDims make indices 1 and 2 of N, U and SumRanks
    ''' available for the test.
    ''' </summary>
    Public Sub InitMannWhitneyResult(ByRef result As GroupSequentialModule.MannWhitneytype)
        Dim newResult As GroupSequentialModule.MannWhitneytype

        With newResult
            ReDim .N(2)
            ReDim .VarName(2)
            ReDim .U(2)
            ReDim .Wnmean(2)
            ReDim .SumRanks(2)
        End With
        result = newResult
    End Sub

End Module
End Namespace
