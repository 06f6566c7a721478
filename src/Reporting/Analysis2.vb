' Each Compute routine takes an EvaluationState by reference, checks that Value lies within
' LowerBound..UpperBound (some also check Shape), and writes its cumulative and two-sided
' probability fields back into that state. The routines use exact summation of per-point terms,
' differences of tabulated lookups, or a normal approximation built from a variance formula,
' z-score and NormalCdf. When the range check fails, every field the routine would have written is
' set to -1.7E+308. BuildRunTables works separately: it splits a code sequence into runs and
' counts them by run length and group. The enums and structures hold the shared state.
Namespace Reporting
    Module Analysis2

        ''' <summary>
        ''' Computes an exact two-sided probability by summing LogBetaCombination terms over the
        ''' shorter tail, then over the mirrored tail on the far side of Center. The terms are
        ''' accumulated and clipped directly, as plain amounts.
        ''' </summary>
        Public Sub ComputeRangeProbability(ByRef state As EvaluationState)
            If state.Value >= state.LowerBound And state.Value <= state.UpperBound Then
                ' distance is the gap from Value to Center, and the opposite tail starts that same
                ' gap on the other side of Center.
                Dim distance As Double = Math.Abs(state.Value - state.Center)
                state.BaseTerm = DistributionFunctions.LogBetaCombination(state.Shape, state.Weights(1), state.Weights(2), state.Value)
                Dim upperStart, i, j, lowerEnd, n, o As Integer
                ' Sums whichever side of Value has fewer integer points, so the loop runs over the
                ' shorter tail. A tie goes to the low side.
                If state.Value - state.LowerBound <= state.UpperBound - state.Value Then
                    state.CumulativeLow = 0
                    For i = CInt(state.LowerBound) To CInt(state.Value - 1)
                        state.CumulativeLow = state.CumulativeLow + DistributionFunctions.LogBetaCombination(state.Shape, state.Weights(1), state.Weights(2), i)
                    Next
                    state.CumulativeLow = state.CumulativeLow + state.BaseTerm
                    ' CumulativeLow minus BaseTerm is the mass strictly below Value, so
                    ' CumulativeHigh covers Value and everything above it.
                    state.CumulativeHigh = 1 - (state.CumulativeLow - state.BaseTerm)
                    ' With LowerBound 0, UpperBound 10, Value 2 and Center 5: distance is 3, the
                    ' low tail sums points 0..2, and upperStart is 8, so points 8..10 are added.
                    upperStart = CInt(Math.Ceiling(state.Center + distance))
                    state.Probability = state.CumulativeLow
                    For j = upperStart To CInt(state.UpperBound)
                        state.Probability = state.Probability + DistributionFunctions.LogBetaCombination(state.Shape, state.Weights(1), state.Weights(2), j)
                    Next
                    ' Clipping stops the two tails from giving more than 1, for example when they
                    ' overlap because Value is close to Center.
                    state.Probability = Math.Min(state.Probability, 1)
                Else
                    ' This mirrors the low branch: it sums from Value up to UpperBound, and the
                    ' opposite tail runs from LowerBound up to Floor(Center - distance).
                    state.CumulativeHigh = state.BaseTerm
                    For n = CInt(state.Value + 1) To CInt(state.UpperBound)
                        state.CumulativeHigh = state.CumulativeHigh + DistributionFunctions.LogBetaCombination(state.Shape, state.Weights(1), state.Weights(2), n)
                    Next
                    state.CumulativeLow = 1 - (state.CumulativeHigh - state.BaseTerm)
                    lowerEnd = CInt(Math.Floor(state.Center - distance))
                    state.Probability = state.CumulativeHigh
                    For o = CInt(state.LowerBound) To lowerEnd
                        state.Probability = state.Probability + DistributionFunctions.LogBetaCombination(state.Shape, state.Weights(1), state.Weights(2), o)
                    Next
                    state.Probability = Math.Min(state.Probability, 1)
                End If
            Else
                ' These values fill the result fields when Value is outside the bounds. Callers
                ' must test for them before treating the fields as probabilities.
                state.BaseTerm = -1.7E+308
                state.CumulativeLow = -1.7E+308
                state.CumulativeHigh = -1.7E+308
                state.Probability = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Normal approximation whose variance depends only on Shape and the first two Weights.
        ''' Weights is read from index 1, so the array needs at least three elements.
        ''' </summary>
        Public Sub ComputeSkewedPower(ByRef state As EvaluationState, ByVal useCorrection As Boolean)
            If state.Value >= state.LowerBound And state.Value <= state.UpperBound Then
                ' With Weights(1) = 3, Weights(2) = 2 and Shape = 5: 2·3·2·(12 − 5) / (25·4) =
                ' 84/100 = 0.84. A Shape of 1 makes the divisor zero, and Double division then
                ' gives infinity or NaN instead of throwing.
                state.Variance = 2 * state.Weights(1) * state.Weights(2) * (2 * state.Weights(1) * state.Weights(2) - state.Shape) / (state.Shape ^ 2 * (state.Shape - 1))
                state.StdDeviation = Math.Sqrt(state.Variance)
                If state.StdDeviation > 0 Then
                    ' With correction, the z-score moves half a unit toward Center from whichever
                    ' side Value lies on, which shrinks its magnitude.
                    If Not useCorrection Then
                        state.ZScore = (state.Value - state.Center) / state.StdDeviation
                    ElseIf state.Value >= state.Center Then
                        state.ZScore = (state.Value - state.Center - 0.5) / state.StdDeviation
                    ElseIf state.Value < state.Center Then
                        state.ZScore = (state.Value - state.Center + 0.5) / state.StdDeviation
                    End If
                Else
                    ' This also covers a NaN deviation from a negative variance, because NaN > 0
                    ' is False.
                    state.ZScore = -1.7E+308
                End If
                state.CumulativeLow = DistributionFunctions.NormalCdf(state.ZScore)
                state.CumulativeHigh = 1 - DistributionFunctions.NormalCdf(state.ZScore)
                ' The tail on Value's side of Center is doubled to give a two-sided result, and
                ' the Min below caps it at 1.
                If state.Value >= state.Center Then
                    state.Probability = 2 * state.CumulativeHigh
                Else
                    state.Probability = 2 * state.CumulativeLow
                End If
                state.Probability = Math.Min(state.Probability, 1)
            Else
                state.Variance = -1.7E+308
                state.StdDeviation = -1.7E+308
                state.ZScore = -1.7E+308
                state.CumulativeLow = -1.7E+308
                state.CumulativeHigh = -1.7E+308
                state.Probability = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Same normal approximation as ComputeSkewedPower, but the variance uses the sums of
        ''' squares and cubes over all Size weights instead of just two.
        ''' </summary>
        Public Sub ComputeMomentBased(ByRef state As EvaluationState, ByVal useCorrection As Boolean)
            Dim sumSquares, sumCubes As Double
            Dim j As Integer
            ' The sums run before the range check, so Weights(1..Size) must exist even when the
            ' result will be the out-of-range marker.
            For j = 1 To state.Size
                sumSquares += state.Weights(j) ^ 2
                sumCubes += state.Weights(j) ^ 3
            Next
            If state.Value >= state.LowerBound And state.Value <= state.UpperBound Then
                ' With two weights 3 and 2 and Shape 5: sumSquares is 13 and sumCubes is 35,
                ' giving (13·43 − 350 − 125) / 100 = 0.84. That matches ComputeSkewedPower for the
                ' same inputs.
                state.Variance = (sumSquares * (sumSquares + state.Shape * (state.Shape + 1)) - 2 * state.Shape * sumCubes - state.Shape ^ 3) / (state.Shape ^ 2 * (state.Shape - 1))
                state.StdDeviation = Math.Sqrt(state.Variance)
                If state.StdDeviation > 0 Then
                    If Not useCorrection Then
                        state.ZScore = (state.Value - state.Center) / state.StdDeviation
                    ElseIf state.Value >= state.Center Then
                        state.ZScore = (state.Value - state.Center - 0.5) / state.StdDeviation
                    ElseIf state.Value < state.Center Then
                        state.ZScore = (state.Value - state.Center + 0.5) / state.StdDeviation
                    End If
                Else
                    state.ZScore = -1.7E+308
                End If
                state.CumulativeLow = DistributionFunctions.NormalCdf(state.ZScore)
                state.CumulativeHigh = 1 - DistributionFunctions.NormalCdf(state.ZScore)
                If state.Value >= state.Center Then
                    state.Probability = 2 * state.CumulativeHigh
                Else
                    state.Probability = 2 * state.CumulativeLow
                End If
                state.Probability = Math.Min(state.Probability, 1)
            Else
                state.Variance = -1.7E+308
                state.StdDeviation = -1.7E+308
                state.ZScore = -1.7E+308
                state.CumulativeLow = -1.7E+308
                state.CumulativeHigh = -1.7E+308
                state.Probability = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Reads LookupTabulatedProbability as a cumulative table. Differences of neighbouring
        ''' entries give single-point terms, and entries at the mirrored point give the opposite
        ''' tail.
        ''' </summary>
        Public Sub ComputeIntervalSpacing(ByRef state As EvaluationState)
            ' Shape is limited to 2..25, so lookups are only made inside that range.
            If state.Value >= state.LowerBound And state.Value <= state.UpperBound And state.Shape >= 2 And state.Shape <= 25 Then
                Dim distance As Double = Math.Abs(state.Value - state.Center)
                ' For Shape above 2, the term at Value is the difference between the entries at
                ' Value and Value − 1. At Shape 2, the entry at Value is used directly.
                state.BaseTerm = If(state.Shape > 2, DistributionFunctions.LookupTabulatedProbability(state.Shape, state.Value) - DistributionFunctions.LookupTabulatedProbability(state.Shape, state.Value - 1), DistributionFunctions.LookupTabulatedProbability(state.Shape, state.Value))
                If state.Value < state.Center Then
                    state.CumulativeLow = DistributionFunctions.LookupTabulatedProbability(state.Shape, state.Value)
                    state.CumulativeHigh = 1 - (state.CumulativeLow - state.BaseTerm)
                    Dim upperStart As Integer = CInt(Math.Ceiling(state.Center + distance))
                    ' The upper tail is 1 minus the entry just below upperStart. At Shape 2 the
                    ' entry at upperStart itself is used, following the same Shape-2 rule as
                    ' BaseTerm.
                    state.Probability = state.CumulativeLow + 1 - If(state.Shape > 2, DistributionFunctions.LookupTabulatedProbability(state.Shape, upperStart - 1), DistributionFunctions.LookupTabulatedProbability(state.Shape, upperStart))
                    state.Probability = Math.Min(state.Probability, 1)
                Else
                    state.CumulativeLow = DistributionFunctions.LookupTabulatedProbability(state.Shape, state.Value)
                    state.CumulativeHigh = 1 - (state.CumulativeLow - state.BaseTerm)
                    Dim lowerEnd As Integer = CInt(Math.Floor(state.Center - distance))
                    ' The lower tail is the table entry at lowerEnd, added to the mass from Value
                    ' upward.
                    state.Probability = state.CumulativeHigh + DistributionFunctions.LookupTabulatedProbability(state.Shape, lowerEnd)
                    state.Probability = Math.Min(state.Probability, 1)
                End If
            Else
                state.BaseTerm = -1.7E+308
                state.CumulativeLow = -1.7E+308
                state.CumulativeHigh = -1.7E+308
                state.Probability = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Normal approximation whose variance depends only on Shape. Shape must be at least 2.
        ''' </summary>
        Public Sub ComputeLinearVariance(ByRef state As EvaluationState, ByVal useCorrection As Boolean)
            If state.Value >= state.LowerBound And state.Value <= state.UpperBound And state.Shape >= 2 Then
                ' Shape 5 gives (80 − 29) / 90 ≈ 0.567. Shape 2 gives 3/90 ≈ 0.033, so the
                ' variance is positive across the accepted range.
                state.Variance = (16 * state.Shape - 29) / 90
                state.StdDeviation = Math.Sqrt(state.Variance)
                If state.StdDeviation > 0 Then
                    If Not useCorrection Then
                        state.ZScore = (state.Value - state.Center) / state.StdDeviation
                    ElseIf state.Value >= state.Center Then
                        state.ZScore = (state.Value - state.Center - 0.5) / state.StdDeviation
                    ElseIf state.Value < state.Center Then
                        state.ZScore = (state.Value - state.Center + 0.5) / state.StdDeviation
                    End If
                Else
                    state.ZScore = -1.7E+308
                End If
                state.CumulativeLow = DistributionFunctions.NormalCdf(state.ZScore)
                state.CumulativeHigh = 1 - DistributionFunctions.NormalCdf(state.ZScore)
                If state.Value >= state.Center Then
                    state.Probability = 2 * state.CumulativeHigh
                Else
                    state.Probability = 2 * state.CumulativeLow
                End If
                state.Probability = Math.Min(state.Probability, 1)
            Else
                state.Variance = -1.7E+308
                state.StdDeviation = -1.7E+308
                state.ZScore = -1.7E+308
                state.CumulativeLow = -1.7E+308
                state.CumulativeHigh = -1.7E+308
                state.Probability = -1.7E+308
            End If
        End Sub

        ''' <summary>
        ''' Walks codes(1..count), counting runs of equal codes per group and tracking the longest
        ''' run. It then builds runTable, with one row per distinct run length and one column per
        ''' group, and runLengths, which gives the length for each row.
        ''' </summary>
        Public Sub BuildRunTables(ByVal count As Integer, ByVal groupCount As Integer, ByVal codes() As Integer, ByRef runCount As Integer, ByRef runsPerGroup() As Integer, ByRef longestPerGroup() As Integer, ByRef longestRun As Integer, ByRef lengthCount As Integer, ByRef runTable(,) As Integer, ByRef runLengths() As Integer)
            Dim runLength, currentGroup As Integer
            Dim found As Boolean
            Dim previousLength, previousGroup As Integer
            ' When count is 0 or less, none of the ByRef outputs are assigned, so the caller's
            ' values stay unchanged.
            If count > 0 Then
                ReDim runsPerGroup(groupCount)
                ReDim longestPerGroup(groupCount)
                Dim newRun As Boolean
                ' The columns are indexed by run length, which can never exceed count. Codes must
                ' lie in 0..groupCount.
                Dim table(groupCount, count) As Integer
                runCount = 0
                Dim k, lengthIndex, g, g2, r, c As Integer
                For k = 1 To count
                    ' codes(0) is compared with codes(1), so the first element starts a run only
                    ' if codes(0) differs from it.
                    If codes(k) <> codes(k - 1) Then
                        runCount = runCount + 1
                        runsPerGroup(codes(k)) = runsPerGroup(codes(k)) + 1
                        previousGroup = currentGroup
                        currentGroup = codes(k)
                        previousLength = runLength
                        runLength = 1
                        newRun = True
                    Else
                        runLength = runLength + 1
                        newRun = False
                    End If
                    ' longestRun is not reset here, so the value passed in acts as a floor.
                    longestRun = Math.Max(longestRun, runLength)
                    longestPerGroup(currentGroup) = Math.Max(longestPerGroup(currentGroup), runLength)
                    ' A finished run is recorded only when the next one begins. For codes 1,1,2,1
                    ' with codes(0) = 0, k = 3 records group 1 length 2 and k = 4 records group 2
                    ' length 1.
                    If k <> 1 Then
                        If newRun Then
                            table(previousGroup, previousLength) = table(previousGroup, previousLength) + 1
                        End If
                    End If
                    ' The final run has no successor to trigger recording, so it is counted here.
                    ' In the example, group 1 length 1 is counted at k = 4.
                    If k = count Then
                        table(currentGroup, runLength) = table(currentGroup, runLength) + 1
                    End If
                Next
                ReDim runLengths(longestRun)
                lengthCount = 0
                ' Packs the run lengths that actually occur into the first lengthCount columns. In
                ' the example, lengths 1 and 2 both occur, so lengthCount is 2 and runLengths
                ' holds 1, 2.
                For lengthIndex = 1 To longestRun
                    found = False
                    For g = 1 To groupCount
                        If table(g, lengthIndex) > 0 Then
                            found = True
                            lengthCount = lengthCount + 1
                            runLengths(lengthCount) = lengthIndex
                            Exit For
                        End If
                    Next
                    If found Then
                        For g2 = 1 To groupCount
                            ' Copying in place is safe because lengthCount never exceeds
                            ' lengthIndex, so no column that is still to be read gets overwritten.
                            table(g2, lengthCount) = table(g2, lengthIndex)
                        Next
                    End If
                Next
                ' Transposes the table: rows are the compacted lengths and columns are groups. In
                ' the example this gives rows (1, 1) and (1, 0).
                ReDim runTable(lengthCount, groupCount)
                For r = 1 To lengthCount
                    For c = 1 To groupCount
                        runTable(r, c) = table(c, r)
                    Next
                Next
                ReDim Preserve runTable(lengthCount, groupCount)
                ReDim Preserve runLengths(lengthCount)
                ReDim table(0, 0)
            End If
        End Sub

        ''' <summary>
        ''' Last shares the value 6 with Senary, so a loop from Primary To Last visits six tiers.
        ''' </summary>
        Public Enum Tier As Integer
            Primary = 1
            Secondary = 2
            Tertiary = 3
            Quaternary = 4
            Quinary = 5
            Senary = 6
            ''' <summary>The last tier the summary writes a line for.</summary>
            Last = Senary
        End Enum

        ''' <summary>
        ''' A plain container of fields with no logic. Its array fields stay Nothing until they are
        ''' assigned, and copying the structure copies array references, not their contents.
        ''' </summary>
        Friend Structure AnalysisState
            Public Order As Integer
            Public Degree As Integer
            Public Depth As Integer
            Public Alpha As Double
            Public Beta As Double
            Public Gamma As Double
            Public Delta As Double
            Public Phase As Phase
            Public LabelPrimary As String
            Public LabelSecondary As String
            Public Threshold As Double
            Public Description As String
            Public Method As Method
            Public Size As Integer
            Public Title As String
            Public Rows As Integer
            Public Columns As Integer
            Public RowIndex() As Integer
            Public ColumnIndex() As Integer
            Public Coefficients() As Double
            Public Tags() As Object
            Public Names() As String
            Public Ranks() As Integer
            Public Sequence() As Integer
            Public Index As Integer
            Public Lambda As Double
            Public Kappa As Double
            Public Eta As Double
            Public Observations() As Integer
            Public Table(,) As Integer
            Public Starts() As Integer
            Public Ends() As Integer
            Public RunCount As Integer
            Public MaxRun As Integer
            Public Layout As Variant2
            Public Capacity As Integer
            Public Total As Integer
            Public Pivot As Integer
            Public Mean As Double
            Public Spread As Double
            Public Skew As Double
            Public Counts() As Integer
            Public Matrix(,) As Integer
            Public Offsets() As Integer
            Public Lengths() As Integer
            Public Width As Integer
            Public Height As Integer
            Public Arrangement As Variant2
            Public Minimum As Integer
            Public Maximum As Integer
        End Structure

        ''' <summary>
        ''' Untouched is 0, so it is the value of Layout and Arrangement in a newly declared
        ''' AnalysisState.
        ''' </summary>
        Public Enum Variant2 As Integer
            Untouched = 0
            [Single] = 1
            Paired = 2
            Triple = 3
        End Enum

        ''' <summary>
        ''' Basic is 0, so it is the Method of a newly declared AnalysisState.
        ''' </summary>
        Public Enum Method As Integer
            Basic = 0
            Refined = 1
            Complete = 2
        End Enum

        ''' <summary>
        ''' Start is 0, so it is the Phase of a newly declared AnalysisState.
        ''' </summary>
        Public Enum Phase As Integer
            Start = 0
            Middle = 1
            Late = 2
            Final = 3
        End Enum

        ''' <summary>
        ''' Carries the inputs and outputs of the Compute routines. It is a value type, so results
        ''' reach the caller only because those routines take it ByRef.
        ''' </summary>
        Friend Structure EvaluationState
            Public Code As Integer
            Public Shape As Double
            ''' <summary>
            ''' Read from index 1. ComputeSkewedPower and ComputeRangeProbability use entries 1 and
            ''' 2, and ComputeMomentBased uses entries 1 through Size.
            ''' </summary>
            Public Weights() As Integer
            Public Size As Integer
            Public Buckets() As Integer
            Public Value As Double
            Public UpperBound As Double
            Public LowerBound As Double
            Public Center As Double
            Public CumulativeLow As Double
            Public CumulativeHigh As Double
            Public Probability As Double
            Public BaseTerm As Double
            Public Variance As Double
            Public StdDeviation As Double
            Public ZScore As Double
        End Structure

    End Module
End Namespace
