' Runs three population-based searches over a bounded space and keeps the best score and position
' they find. RunGuidedSearch works on one coordinate held in a shared state object and scores each
' position with ProbabilityBounds.EvaluateBoundaryScore. RunEvolution and Optimize search a box
' given by the lower and upper arrays and score points with EvaluateFunction. RunEvolution pulls
' each member toward the current best and keeps only moves that improve it. Optimize picks parents
' by rank, blends them into children, mutates the children and re-sorts every generation, using
' FindCumulativeIndex to turn uniform draws into indices.
Namespace Reporting
Module Optimizer
    Public Sub RunGuidedSearch(ByRef state As LogLinearModels.GridSearchState, ByRef inputs As Reporting2.SimulationParams)
        ' Scores and Positions are sized to PopulationSize and used from index 1, so slot 0 is
        ' never filled.
        ReDim state.Scores(state.PopulationSize)
        ReDim state.Positions(state.PopulationSize)
        Dim history(state.MaxIterations) As Double
        Dim member As Integer
        Dim candidate As Double, iteration As Integer
        Dim extra As Double, trial As Double
        Dim trialScore As Double
        state.BestIndex = 1
        ' Member 1 starts at the midpoint of the bounds and is the first best; every other member
        ' is scattered around it.
        state.Positions(1) = (state.LowerBound + state.UpperBound) / 2
        ProbabilityBounds.EvaluateBoundaryScore(state.Positions(1), inputs, state.Scores(1), extra)
        state.BestScore = state.Scores(1)
        state.BestPosition = state.Positions(1)
        history(0) = state.BestScore
        ChartHelpers.PollForCancel()
        For member = 2 To state.PopulationSize
1:          candidate = state.Positions(1) + (TextBuilder.NextDouble() - 1) * state.InitialSpread * (state.UpperBound - state.LowerBound)
            ' A candidate outside the bounds jumps back to label 1 for a fresh draw, so this
            ' repeats until a draw lands inside the range.
            If candidate < state.LowerBound Or candidate > state.UpperBound Then GoTo 1
            state.Positions(member) = candidate
            ProbabilityBounds.EvaluateBoundaryScore(state.Positions(member), inputs, state.Scores(member), extra)
            If state.Scores(member) > state.BestScore Then
                state.BestScore = state.Scores(member)
                state.BestIndex = member
                state.BestPosition = state.Positions(member)
            End If
        Next member
        history(1) = state.BestScore
        ' Each iteration tries one move per member. The loop ends early after an iteration with no
        ' accepted improvement, so MaxIterations is only an upper limit.
        For iteration = 1 To state.MaxIterations
            state.CurrentIteration = iteration
            ChartHelpers.PollForCancel()
            Dim improved As Integer = 0
            For member = 1 To state.PopulationSize
2:              trial = state.Positions(member) * (1 - state.AttractionWeight) + state.Positions(state.BestIndex) * state.AttractionWeight
                ' When the draw exceeds MutationThreshold, the trial also takes a step along the
                ' difference of two random members. Each pick is the scaled draw rounded by CInt
                ' plus one, clamped to PopulationSize. For example, with 10 members a draw of 0.97
                ' gives 9.7, which rounds to 10, becomes 11 and is clamped to 10.
                If TextBuilder.NextDouble() > state.MutationThreshold Then
                    Dim pick1 As Integer = CInt(CSng(TextBuilder.NextDouble() * state.PopulationSize)) + 1
                    If pick1 > state.PopulationSize Then pick1 = state.PopulationSize
                    Dim pick2 As Integer = CInt(CSng(TextBuilder.NextDouble() * state.PopulationSize)) + 1
                    If pick2 > state.PopulationSize Then pick2 = state.PopulationSize
                    trial = trial + state.AttractionWeight * (state.Positions(pick1) - state.Positions(pick2))
                End If
                ' An out-of-range trial goes back to label 2, which recomputes the blend and
                ' redraws the difference step until the trial fits the bounds.
                If trial < state.LowerBound Or trial > state.UpperBound Then GoTo 2
                If trial >= state.LowerBound And trial <= state.UpperBound Then
                    state.Positions(member) = trial
                    ProbabilityBounds.EvaluateBoundaryScore(trial, inputs, trialScore, extra)
                End If
                ' A trial counts as an improvement only when it beats the member's stored score.
                ' BestIndex changes within the same pass, so later members in that pass already
                ' pull toward the new best.
                If trialScore > state.Scores(member) Then
                    improved = improved + 1
                    state.Positions(member) = trial
                    state.Scores(member) = trialScore
                    If state.Scores(member) > state.BestScore Then
                        state.BestScore = state.Scores(member)
                        state.BestIndex = member
                        state.BestPosition = state.Positions(member)
                    End If
                End If
            Next member
            history(iteration) = state.BestScore
            If improved = 0 Then Exit For
        Next iteration
    End Sub

    ''' <summary>
    ''' Returns x·sin(4x) + 1.1·y·sin(2y), negated for any sign other than 0. For example, x = π/8
    ''' and y = 0 give about 0.3927, or −0.3927 with sign 1.
    ''' </summary>
    Public Function EvaluateFunction(ByRef sign As Integer, ByRef x As Double, ByRef y As Double) As Double
        Dim value As Double = x * Math.Sin(4 * x) + 1.1 * y * Math.Sin(y + y)
        If sign = 0 Then Return value Else Return -value
    End Function

    Public Sub RunEvolution(ByRef dimensions As Integer, ByRef lower() As Double, ByRef upper() As Double, ByRef results() As Double, ByRef best As Double, ByRef generation As Integer)
        Dim gap As Double, bestMember As Integer
        Dim member As Integer, coord As Integer, trial As Double
        Dim pick1 As Integer, pick2 As Integer, improved As Integer
        Const maxGenerations As Integer = 20
        Const popSize As Integer = 20
        Const mutationRate As Double = 0.3 : Const weight As Double = 0.85
        Dim members(,) As Double, candidate() As Double
        ' Row 0 holds each member's score and rows 1 to dimensions hold its coordinates. Twice
        ' popSize members are created and scored here, so bestMember can lie above popSize even
        ' though generations only update members 1 to popSize.
        ReDim members(dimensions, popSize * 2)
        ReDim candidate(dimensions)
        best = -1.7E+308
        bestMember = 1
        For member = 1 To popSize * 2
            For coord = 1 To dimensions : members(coord, member) = (upper(coord) - lower(coord)) * TextBuilder.NextUniform() + lower(coord) : Next coord
            ' Sign 1 scores the negated function, so raising the score drives the function value
            ' down. Only coordinates 1 and 2 are read, so dimensions must be at least 2.
            members(0, member) = EvaluateFunction(1, members(1, member), members(2, member))
            If members(0, member) > best Then best = members(0, member) : bestMember = member
        Next member
        For generation = 1 To maxGenerations
            improved = 0
            For member = 1 To popSize
                For coord = 1 To dimensions
                    ' With weight 0.85 the trial lands 85% of the way from the member's coordinate
                    ' toward the best member's coordinate.
                    trial = members(coord, member) * (1 - weight) + members(coord, bestMember) * weight
                    If TextBuilder.NextDouble() < mutationRate Then
                        pick1 = CInt(CSng(TextBuilder.NextDouble() * popSize)) + 1 : If pick1 > popSize Then pick1 = popSize
                        pick2 = CInt(CSng(TextBuilder.NextDouble() * popSize)) + 1 : If pick2 > popSize Then pick2 = popSize
                        trial = trial + weight * (members(coord, pick1) - members(coord, pick2))
                    End If
                    ' The repair halves the trial's distance from the member's current coordinate
                    ' until it is back in bounds. For example, with the current value 1, lower
                    ' bound 0 and trial −3, the first pass gives −1 and the second gives 0, which
                    ' passes.
                    Do While trial < lower(coord) : gap = members(coord, member) - trial : trial = members(coord, member) - gap / 2 : Loop
                    Do While trial > upper(coord) : gap = trial - members(coord, member) : trial = members(coord, member) + gap / 2 : Loop
                    candidate(coord) = trial
                Next coord
                candidate(0) = EvaluateFunction(1, candidate(1), candidate(2))
                ' Greedy replacement: the whole candidate, score in row 0 included, replaces the
                ' member only when its score is higher.
                If candidate(0) > members(0, member) Then
                    improved = improved + 1
                    For coord = 0 To dimensions : members(coord, member) = candidate(coord) : Next coord
                    If candidate(0) > best Then best = candidate(0) : bestMember = member
                End If
            Next member
            ' The search stops early once best is within 0.0005 of 18.5547. If the loop runs to
            ' the end instead, the ByRef generation is left at maxGenerations + 1.
            If Math.Abs(best - 18.5547) < 0.0005 Then Exit For
        Next generation
    End Sub

    Public Sub Optimize(ByRef dimensions As Integer, ByRef lower() As Double, ByRef upper() As Double, ByRef population(,) As Double, ByRef best As Double, ByRef generation As Integer)
        Dim blend As Double, crossoverPoint As Integer, child1 As Integer, child2 As Integer
        Dim parent1 As Integer, parent2 As Integer
        Dim fitness() As Double, sampleFitness() As Double
        Dim order() As Integer
        Dim weight1 As Double, weight2 As Double
        Dim title As String
        Dim k As Integer, source As Integer, p As Integer
        Dim total As Double, rankBase As Double, firstDraw As Double, draw As Double
        Const maxGenerations As Integer = 20
        Const mutationRate As Double = 0.2
        Const pairCount As Integer = 10
        Dim parentCount As Integer, popSize As Integer, sampleCount As Integer
        ' With pairCount 10, the search uses 20 parents, 40 population members and 160 initial
        ' samples.
        parentCount = pairCount * 2
        popSize = parentCount * 2
        sampleCount = popSize * 4
        Dim coordCumulative() As Double, samples(,) As Double, rankCumulative() As Double
        Const crossoverMode = 3
        title = StringTable.ReadString(560267)
        ReDim samples(dimensions, sampleCount), population(dimensions, popSize), sampleFitness(sampleCount), fitness(popSize), order(sampleCount)

        best = -1.7E+308
        ' Each sample is drawn uniformly inside the box and scored with sign 0, which gives the
        ' plain function value. order starts as the identity so that ArgSortDoubles can rearrange
        ' it.
        For k = 1 To sampleCount : order(k) = k : For p = 1 To dimensions : samples(p, k) = (upper(p) - lower(p)) * TextBuilder.NextUniform() + lower(p) : Next p : sampleFitness(k) = EvaluateFunction(0, samples(1, k), samples(2, k)) : Next k

        ArraySorter.ArgSortDoubles(sampleCount, sampleFitness, order)

        ' The samples at the first popSize sorted positions become the population. order is then
        ' reset to the identity because it now indexes population rather than samples.
        For k = 1 To popSize : source = order(k) : fitness(k) = sampleFitness(source) : For p = 1 To dimensions : population(p, k) = samples(p, source) : Next p : order(k) = k : Next k
        ReDim rankCumulative(parentCount)
        ' Rank weights: total = 20·21/2 = 210 and rank k gets (21 − k)/210. Rank 1 therefore gets
        ' 20/210, rank 20 gets 1/210, and rankCumulative(20) reaches 1.
        total = parentCount : total = total / 2 * (total + 1)
        rankBase = parentCount + 1
        For k = 1 To parentCount : rankCumulative(k) = rankCumulative(k - 1) + (rankBase - k) / total : Next k

        ReDim coordCumulative(dimensions)
        ' coordCumulative splits the unit range evenly, so each coordinate is equally likely as
        ' the crossover point; only Case 0 uses it.
        For k = 1 To dimensions : coordCumulative(k) = k / dimensions : Next k

        For generation = 1 To maxGenerations
            For k = 1 To pairCount
                firstDraw = TextBuilder.NextUniform()
                ' Parents come only from the first 20 rank positions and are mapped through order
                ' to population indices on the next lines.
                parent1 = FindCumulativeIndex(firstDraw, parentCount, rankCumulative)
                draw = TextBuilder.NextUniform()
                parent2 = FindCumulativeIndex(draw, parentCount, rankCumulative)
                ' Up to ten redraws try to make the parents distinct. If all ten match, the member
                ' is paired with itself.
                If parent1 = parent2 Then
                    For p = 1 To 10
                        draw = TextBuilder.NextUniform() : parent2 = FindCumulativeIndex(draw, parentCount, rankCumulative) : If parent2 <> parent1 Then Exit For
                    Next p
                End If
                ' The children overwrite the members at rank positions 21–30 and 31–40, which is
                ' the back half of order.
                parent1 = order(parent1) : parent2 = order(parent2) : child1 = order(k + parentCount) : child2 = order(k + parentCount + pairCount)
                ' crossoverMode is the constant 3, so only Case 3 runs.
                Select Case crossoverMode
                    ' Coordinates before the crossover point are copied from one parent and those
                    ' after it from the other. The coordinate at the point itself is blended.
                    Case 0
                        draw = TextBuilder.NextUniform()
                        crossoverPoint = FindCumulativeIndex(draw, dimensions, coordCumulative)
                        For p = 1 To dimensions
                            If p < crossoverPoint Then
                                population(p, child1) = population(p, parent1)
                                population(p, child2) = population(p, parent2)
                            ElseIf p > crossoverPoint Then
                                population(p, child1) = population(p, parent2)
                                population(p, child2) = population(p, parent1)
                            Else
                                blend = TextBuilder.NextUniform()
                                ' Each child takes the point at fraction blend between the two
                                ' parents. For example, parents at 0 and 4 with blend 0.25 give
                                ' child1 = 3 and child2 = 1.
                                population(p, child1) = population(p, parent2) - blend * (population(p, parent2) - population(p, parent1))
                                population(p, child2) = population(p, parent1) - blend * (population(p, parent1) - population(p, parent2))
                            End If
                        Next p
                    Case 1 : For p = 1 To dimensions : blend = TextBuilder.NextUniform() : population(p, child1) = population(p, parent2) - blend * (population(p, parent2) - population(p, parent1)) : population(p, child2) = population(p, parent1) - blend * (population(p, parent1) - population(p, parent2)) : Next p
                    Case 2 : blend = TextBuilder.NextUniform() : For p = 1 To dimensions : population(p, child1) = population(p, parent2) - blend * (population(p, parent2) - population(p, parent1)) : population(p, child2) = population(p, parent1) - blend * (population(p, parent1) - population(p, parent2)) : Next p
                    Case 3 : weight1 = Math.Abs(fitness(parent2)) : weight2 = Math.Abs(fitness(parent2)) : blend = weight1 / (weight1 + weight2) : For p = 1 To dimensions : population(p, child1) = population(p, parent2) - blend * (population(p, parent2) - population(p, parent1)) : population(p, child2) = population(p, parent1) - blend * (population(p, parent1) - population(p, parent2)) : Next p
                End Select
                For p = 1 To dimensions
                    ' Each child coordinate is independently replaced, with probability 0.2, by a
                    ' fresh uniform value inside its bounds.
                    draw = TextBuilder.NextUniform() : If draw < mutationRate Then population(p, child1) = (upper(p) - lower(p)) * TextBuilder.NextUniform() + lower(p)
                    draw = TextBuilder.NextUniform() : If draw < mutationRate Then population(p, child2) = (upper(p) - lower(p)) * TextBuilder.NextUniform() + lower(p)
                Next p
                fitness(child1) = EvaluateFunction(0, population(1, child1), population(2, child1))
                fitness(child2) = EvaluateFunction(0, population(1, child2), population(2, child2))
            Next k
            ' The whole population is re-sorted so that the next generation picks parents by the
            ' new ranks. best becomes the absolute score of the member at order(1).
            ArraySorter.ArgSortDoubles(popSize, fitness, order)

            best = Math.Abs(fitness(order(1)))
            If Math.Abs(best - 18.5547) < 0.0005 Then Exit For
        Next generation
    End Sub

    ''' <summary>
    ''' Roulette lookup that returns the first j whose cumulative(j) exceeds value, or count when
    ''' none does. For example, 0.1 against the rank table (0.0952, 0.1857, …) returns 2.
    ''' </summary>
    Public Function FindCumulativeIndex(ByRef value As Double, ByRef count As Integer, ByRef cumulative() As Double) As Integer
        Dim result As Integer, j As Integer
        result = count
        For j = 1 To count
            If value < cumulative(j) Then
                result = j
                Exit For
            End If
        Next j
        Return result
    End Function
End Module
End Namespace
