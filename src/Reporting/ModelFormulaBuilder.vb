' Prepares numbers and labels for fitting and reporting grouped and factor models. It computes
' pairwise group distances from pooled ranks with a tie correction, and orthonormal polynomial
' coefficients that SetContrastMatrices rescales into polynomial contrasts. It also computes
' per-factor degrees of freedom and coding flags, advances a multi-level odometer counter, and
' provides a weight function chosen by distribution family and a gamma dispersion starting value.
' BuildAxisLabels calls BuildTermLabels once per model term. BuildTermLabels marks each factor it
' uses through CatVarIdUsed, and BuildAxisLabels counts those marks afterwards, so the label calls
' must finish before the count. Arrays are used from index 1, and index 0 either stays unused or
' holds a total.
Namespace Reporting
Module ModelFormulaBuilder
    ''' <summary>
    ''' Pools every observation, ranks it, averages the ranks of tied values, and takes each group's
    ''' mean rank. For each pair of groups it then divides the absolute mean-rank difference by
    ''' sqrt(((N³−N − Σ(t³−t)) / (12(N−1))) · (1/ni + 1/nj)), where N is the pooled count and t is
    ''' the size of each tie run.
    ''' </summary>
    Public Sub ComputeRankedDistanceMatrix(ByRef comparisonType As Integer, ByRef numGroups As Integer, ByRef groupValues(,) As Double, ByRef groupSizes() As Double, ByRef distances(,) As Double)

        'This procedures adjusts for ties in the calculation of distances(i,j)

        Dim meanRanks() As Double
        Dim groupOf() As Integer
        Dim idx As Integer
        Dim other As Integer
        Dim item As Integer
        Dim back As Integer
        Dim total As Integer
        Dim totalTerm As Double
        Dim denomTerm As Double
        Dim tieCorrection As Double
        Dim prevValue As Double
        Dim tieCount As Integer
        Dim rankSums() As Double
        Dim ranks() As Double
        Dim order() As Integer
        Dim pos As Integer
        Dim tieRankSum As Double
        Dim values() As Double


        ' counts(idx) holds each group's size and counts(0) accumulates the pooled total, so sizes
        ' 3 and 2 give counts = {5, 3, 2}; the flattened arrays below are sized from counts(0).
        Dim counts(numGroups) As Integer
        For idx = 1 To numGroups
            counts(idx) = CInt(groupSizes(idx))
            counts(0) = CInt(counts(0) + groupSizes(idx))
        Next

        MatrixPrintHelpers.SortRowsByLength(numGroups, counts, groupValues)

        ReDim values(counts(0))
        ReDim order(counts(0))
        ReDim groupOf(counts(0))

        ' Flattens the groups into 1-based pooled arrays. order starts as the identity
        ' permutation, and groupOf records which group each pooled slot came from, so rank sums
        ' can be routed back after sorting.
        total = 0
        For idx = 1 To numGroups
            For item = 1 To counts(idx)
                total = total + 1
                values(total) = groupValues(idx, item)
                order(total) = total
                groupOf(total) = idx
            Next item
        Next idx

        ' The ranking loop reads order(idx) as the pooled index of the idx-th smallest value, so
        ' this call must leave order in ascending value order.
        ArraySorter.ArgSortDoubles(total, values, order)

        ReDim ranks(total)
        ' Starting one below the smallest value makes the first element open a new run instead of
        ' joining one; tieCount starts at 0, so that first pass closes no run.
        prevValue = values(order(1)) - 1
        tieCorrection = 0
        For idx = 1 To total
            pos = order(idx)
            ranks(pos) = idx
            ' A run of equal values is tracked through tieCount and tieRankSum and is closed when
            ' a different value arrives. For sorted values 4, 7, 7, 9, ranks 2 and 3 both become
            ' 2.5, and tieCorrection gains 2·(2²−1) = 6.
            If values(pos) = prevValue Then
                tieCount = tieCount + 1
                tieRankSum = tieRankSum + idx
                ' A run that reaches the last element never meets a differing value, so it is
                ' closed here; back runs from 0 so that the current element is included.
                If idx = total Then
                    If tieCount > 1 Then
                        tieRankSum = tieRankSum / tieCount
                        For back = 0 To tieCount - 1
                            ranks(order(idx - back)) = tieRankSum
                        Next
                        tieCorrection = tieCorrection + tieCount * (tieCount * tieCount - 1.0#)
                    End If
                End If
            Else
                If tieCount > 1 Then
                    tieRankSum = tieRankSum / tieCount
                    ' back starts at 1 because the current element is not part of the run being
                    ' closed; it opens the next run.
                    For back = 1 To tieCount
                        ranks(order(idx - back)) = tieRankSum
                    Next
                    tieCorrection = tieCorrection + tieCount * (tieCount * tieCount - 1.0#)
                End If
                tieCount = 1
                prevValue = values(pos)
                tieRankSum = idx
            End If
        Next

        ReDim rankSums(numGroups)
        ReDim meanRanks(numGroups)

        ' totalTerm is N³−N and denomTerm is 12(N−1); subtracting tieCorrection from totalTerm
        ' shrinks the variance when ties exist.
        totalTerm = total * (total * total - 1.0#)
        denomTerm = 12 * (total - 1.0#)
        For idx = 1 To total
            rankSums(groupOf(idx)) = rankSums(groupOf(idx)) + ranks(idx)
        Next

        For idx = 1 To numGroups
            ' A group of size zero keeps a mean rank of 0, which avoids dividing by zero.
            If groupSizes(idx) > 0 Then
                meanRanks(idx) = rankSums(idx) / groupSizes(idx)
            End If
        Next

        ' The matrix is filled symmetrically, and its diagonal stays 0.
        ReDim distances(numGroups, numGroups)
        If comparisonType = 0 Then
            For idx = 1 To numGroups - 1
                For other = idx + 1 To numGroups
                    distances(idx, other) = Math.Abs(meanRanks(idx) - meanRanks(other))
                    distances(idx, other) = distances(idx, other) / Math.Sqrt(((totalTerm - tieCorrection) * (1.0# / groupSizes(idx) + 1.0# / groupSizes(other))) / denomTerm)
                    distances(other, idx) = distances(idx, other)
                Next
            Next
        Else
            ' The Do body runs once, with idx = 1, so this branch fills only the distances between
            ' group 1 and each other group; every other pair stays 0.
            idx = 1
            Do
                For other = idx + 1 To numGroups
                    distances(idx, other) = Math.Abs(meanRanks(idx) - meanRanks(other))
                    distances(idx, other) = distances(idx, other) / Math.Sqrt(((totalTerm - tieCorrection) * (1.0# / groupSizes(idx) + 1.0# / groupSizes(other))) / denomTerm)
                    distances(other, idx) = distances(idx, other)
                Next other
                idx = idx + 1
            Loop Until idx > 1
        End If

    End Sub

    ''' <summary>
    ''' With unit weights, row 0 is the constant 1/sqrt(n) and row 1 is the centred scores divided
    ''' by their norm. Each higher row comes from a three-term recurrence, raw = (x − alpha)·p_k −
    ''' beta·p_{k−1}, which is then normalised. For scores 1, 2, 3 this yields (1,1,1)/√3,
    ''' (−1,0,1)/√2 and (1,−2,1)/√6.
    ''' </summary>
    Public Sub BuildOrthogonalPolynomials(ByRef numItems As Integer, ByRef degree As Integer, ByRef included() As Integer, ByRef scores() As Double, ByRef coefs(,) As Double)

        'Purpose:
        '   Calculates orthonormal polynomial contrasts for each variable
        'Inputs:
        '   numItems - Number of Items to calculate contrasts for
        '   degree - Degree of polynomial
        '   scores - Vector of values (scores) for each item
        'Outputs: 
        '   coefs - Matrix of coefficients for polynomial of degree <= degree  
        '       - Stored in coefs(order, item)
        Dim order, nextOrder, prevOrder As Integer
        Dim alpha, norm, weightNorm, beta As Double
        Dim item As Integer
        Dim raw(,) As Double
        Dim mean As Double
        Dim weightedDev() As Double
        Dim term As Double
        Dim weights() As Integer
        Dim weightTotal As Double
        Dim maxOrder As Integer

        ' Only n points exist, so at most n−1 non-constant orthogonal degrees can be formed; rows
        ' above maxOrder in coefs stay 0.
        maxOrder = degree
        If degree > numItems - 1 Then
            maxOrder = numItems - 1
        End If

        ReDim raw(degree, numItems)
        ReDim coefs(degree, numItems)

        ReDim weightedDev(numItems)
        ReDim weights(numItems)
        weightTotal = 0

        mean = 0
        For item = 1 To numItems
            weights(item) = 1
            mean = mean + scores(item) * weights(item)
            weightTotal = weightTotal + weights(item)
        Next
        ' Every weight is 1, so mean is the plain average of the scores and weightTotal equals
        ' numItems.
        mean = mean / weightTotal

        norm = 0
        weightNorm = 0
        For item = 1 To numItems
            raw(0, item) = 1
            raw(1, item) = scores(item) - mean
            ' weightedDev holds the weighted centred score x·w, and every later alpha and beta sum
            ' reuses it as the x factor of the recurrence.
            weightedDev(item) = raw(1, item) * weights(item)
            weightNorm = weightNorm + weights(item)
            norm = norm + weightedDev(item) * raw(1, item)
        Next
        weightNorm = Math.Sqrt(weightNorm)
        norm = Math.Sqrt(norm)
        ' alpha = Σ x·p1² and beta = Σ x·p1·p0 are the recurrence coefficients for building degree
        ' 2. For scores 1, 2, 3, alpha is 0 and beta is √(2/3).
        alpha = 0 : beta = 0
        For item = 1 To numItems
            coefs(0, item) = raw(0, item) / weightNorm
            coefs(1, item) = raw(1, item) / norm
            term = weightedDev(item) * coefs(1, item)
            alpha = alpha + term * coefs(1, item)
            beta = beta + term * coefs(0, item)
        Next

        For order = 1 To maxOrder - 1
            nextOrder = order + 1
            prevOrder = order - 1

            norm = 0
            For item = 1 To numItems
                ' Multiplying the centred score by the current polynomial adds one degree.
                ' Subtracting alpha·p_k and beta·p_{k−1} removes the components along the two
                ' previous rows, which keeps the new row orthogonal to all earlier ones.
                raw(nextOrder, item) = (raw(1, item) - alpha) * coefs(order, item) - beta * coefs(prevOrder, item)
                norm = norm + weights(item) * raw(nextOrder, item) ^ 2
            Next
            norm = Math.Sqrt(norm)

            ' alpha and beta are recomputed from the newly normalised row so that the next pass of
            ' the loop can build the degree after it.
            alpha = 0
            beta = 0
            For item = 1 To numItems
                coefs(nextOrder, item) = raw(nextOrder, item) / norm
                term = weightedDev(item) * coefs(nextOrder, item)
                alpha = alpha + term * coefs(nextOrder, item)
                beta = beta + term * coefs(order, item)
            Next
        Next

        ' Zeroes the scratch arrays; only coefs carries results out of the routine.
        Array.Clear(raw, 0, raw.Length)
        Array.Clear(weightedDev, 0, weightedDev.Length)

    End Sub

    ''' <summary>
    ''' Multiplies degrees of freedom across factors, starting from 1. Contrast type 5 contributes
    ''' the full level count and any other type contributes levels − 1; factors with one level
    ''' contribute nothing. For example, a type 1 factor with 3 levels and a type 5 factor with 4
    ''' levels give 2·4 = 8.
    ''' </summary>
    Public Sub ComputeDegreesOfFreedom(ByRef degreesOfFreedom As Integer, ByRef numFactors As Integer, ByRef codingFlags() As Integer, ByRef levelCounts() As Integer, ByRef powers() As Integer, ByRef contrastTypes() As Integer)


        Dim factor As Integer

        degreesOfFreedom = 1
        For factor = 1 To numFactors
            Select Case contrastTypes(factor)
                Case 5
                    Select Case powers(factor)
                        ' A power of 1 on a factor with a single level is reset to 0; otherwise
                        ' the factor gets coding flag 1 under type 5.
                        Case 1
                            If levelCounts(factor) > 1 Then
                                codingFlags(factor) = 1
                            Else
                                powers(factor) = 0
                            End If
                            If levelCounts(factor) > 1 Then
                                degreesOfFreedom = degreesOfFreedom * levelCounts(factor)
                            End If
                        Case Else
                            codingFlags(factor) = 1
                            If levelCounts(factor) > 1 Then
                                degreesOfFreedom = degreesOfFreedom * levelCounts(factor)
                            End If
                    End Select
                Case Else
                    Select Case powers(factor)
                        Case 1
                            If levelCounts(factor) > 1 Then
                                ' Flag 2 is set only here, for a non-type-5 factor with power 1
                                ' and more than one level; every other path that sets a flag sets
                                ' 1.
                                codingFlags(factor) = 2
                            Else
                                powers(factor) = 0
                            End If
                            If levelCounts(factor) > 1 Then
                                degreesOfFreedom = degreesOfFreedom * (levelCounts(factor) - 1)
                            End If
                        Case Else
                            codingFlags(factor) = 1
                            If levelCounts(factor) > 1 Then
                                degreesOfFreedom = degreesOfFreedom * (levelCounts(factor) - 1)
                            End If
                    End Select
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Works like an odometer. It increments the counter at level, steps over that level's skip
    ''' value, and when the counter passes maxValues it resets and carries into level−1. A carry out
    ''' of level 1 reaches level 0 and stops, so the counters wrap around.
    ''' </summary>
    Public Sub AdvanceLevelCounter(ByRef level As Integer, ByRef counters() As Integer, ByRef maxValues() As Integer, ByRef skipValues() As Integer)


        If level > 0 Then
            ' For example, with max 3 and skip value 2, the counter goes 1 → 3, then 3 → 4, which
            ' resets it to 1 and carries to the level above.
            counters(level) = counters(level) + 1
            'If this value is actually the null value, then skip it
            If counters(level) = skipValues(level) Then
                counters(level) = counters(level) + 1
            End If

            'If we've done the last value for this level then move 1 level back up 
            If counters(level) > maxValues(level) Then
                ' The counter restarts at 2 when 1 is the skip value, so a skipped value is never
                ' produced even right after a reset.
                If skipValues(level) = 1 Then
                    counters(level) = 2
                Else
                    counters(level) = 1
                End If
                AdvanceLevelCounter(level - 1, counters, maxValues, skipValues)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Builds termLabel piece by piece for each variable in the term and collects factor level
    ''' texts into levelLabel. terms refers to the same array as model.df, so the name arrays
    ''' written at the end are stored in the model.
    ''' </summary>
    Public Sub BuildTermLabels(ByRef termIndex As Integer, ByRef numCovariates As Integer, ByRef model As LogLinearModels.MdlModelType, ByRef termLabel As String, ByRef levelLabel As String)

        'Builds the label of a model term and the labels of the factor levels that it uses


        Dim termPos As Integer
        Dim varPos As Integer
        Dim levelNo As Integer
        Dim terms() As LogLinearModels.MLDFType
        Dim levelText As String
        Dim refText As String
        Dim varId As Integer

        terms = model.df

        termPos = termIndex
        levelLabel = ""

        For varPos = 1 To terms(termPos).NumVars
            varId = terms(termPos).VarId(varPos)               'Variable id
            'Variable contains a covariate
            If varId <= numCovariates Then
                If varPos = 1 Then
                    If terms(termPos).NumVars <= 1 Then
                        termLabel = model.VLab(varId)
                    Else
                        termLabel = model.VLab(varId)
                    End If
                Else
                    termLabel = termLabel + StringTable.ReadString(195739) + model.VLab(varId)
                End If

                'Variable contains a factor
            Else
                If Len(levelLabel) = 0 Then
                    ' levelLabel joins the formatted level value of every factor in the term, in
                    ' term order, with a fixed separator text.
                    levelLabel = CStr(ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(terms(termPos).Lvl(varPos)), model.Vars(varId))))
                Else
                    levelLabel = CStr(levelLabel & StringTable.ReadString(193492) & ListSamples.CapitalizeFirst(0, ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(terms(termPos).Lvl(varPos)), model.Vars(varId))))
                End If

                ' The wording of the term label depends on the factor's coding type. Type 1 shows
                ' the level and the reference level, type 2 names the polynomial degree, type 3
                ' shows the Helmert position, and any other type shows the level value.
                Select Case model.Vars(varId).C_Type
                    Case 1
                        levelText = ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(terms(termPos).Lvl(varPos)), model.Vars(varId))
                        refText = ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(model.Vars(varId).RefIndex), model.Vars(varId))
                        If varPos = 1 Then

                            termLabel = StringTable.ReadString(37525) & model.VLab(varId) & StringTable.ReadString(559256) & levelText & StringTable.ReadString(1753) & refText & StringTable.ReadString(37224)
                        Else
                            termLabel = termLabel & StringTable.ReadString(559263) & model.VLab(varId) & StringTable.ReadString(559256) & levelText & StringTable.ReadString(1753) & refText & StringTable.ReadString(37224)
                        End If

                    Case 2

                        ' levelNo is the level's position once the reference level is removed.
                        ' With RefIndex 2, level 3 becomes 2, which matches the numbering of
                        ' non-reference contrast rows in SetContrastMatrices.
                        If terms(termPos).Lvl(varPos) <= model.Vars(varId).RefIndex Then
                            levelNo = terms(termPos).Lvl(varPos)
                        Else
                            levelNo = terms(termPos).Lvl(varPos) - 1
                        End If
                        ' Degrees 1 to 3 use their own texts; higher degrees use a shared prefix
                        ' followed by the number.
                        Select Case levelNo
                            Case 1
                                levelText = StringTable.ReadString(167493)
                            Case 2
                                levelText = StringTable.ReadString(559268)
                            Case 3
                                levelText = StringTable.ReadString(559287)
                            Case Else
                                levelText = StringTable.ReadString(559298) & CStr(levelNo)
                        End Select
                        If varPos = 1 Then
                            termLabel = StringTable.ReadString(37525) & model.VLab(varId) & StringTable.ReadString(559256) & levelText & StringTable.ReadString(37224)
                        Else
                            termLabel = termLabel & StringTable.ReadString(559263) & model.VLab(varId) & StringTable.ReadString(559256) & levelText & StringTable.ReadString(37224)
                        End If

                    Case 3
                        If terms(termPos).Lvl(varPos) <= model.Vars(varId).RefIndex Then
                            levelNo = terms(termPos).Lvl(varPos)
                        Else
                            levelNo = terms(termPos).Lvl(varPos) - 1
                        End If

                        If varPos = 1 Then
                            termLabel = StringTable.ReadString(37525) & model.VLab(varId) & StringTable.ReadString(559303) & levelNo & StringTable.ReadString(37224)
                        Else
                            termLabel = termLabel & StringTable.ReadString(559263) & model.VLab(varId) & StringTable.ReadString(559303) & levelNo & StringTable.ReadString(37224)
                        End If
                    Case 5
                        levelText = ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(terms(termPos).Lvl(varPos)), model.Vars(varId))
                        ' Non-numeric level texts are wrapped in a quoting text on both sides;
                        ' numeric ones are left as they are.
                        If IsNumeric(levelText) = False Then levelText = StringTable.ReadString(388185) & levelText & StringTable.ReadString(388185)
                        If varPos = 1 Then
                            termLabel = StringTable.ReadString(37525) & model.VLab(varId) & StringTable.ReadString(241810) & levelText & StringTable.ReadString(37224)
                        Else
                            termLabel = termLabel & StringTable.ReadString(559263) & model.VLab(varId) & StringTable.ReadString(241810) & levelText & StringTable.ReadString(37224)
                        End If

                    Case Else
                        levelText = ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(terms(termPos).Lvl(varPos)), model.Vars(varId))
                        If IsNumeric(levelText) = False Then levelText = StringTable.ReadString(388185) & levelText & StringTable.ReadString(388185)
                        If varPos = 1 Then
                            termLabel = StringTable.ReadString(37525) & model.VLab(varId) & StringTable.ReadString(241810) & levelText & StringTable.ReadString(37224)
                        Else
                            termLabel = termLabel & StringTable.ReadString(559263) & model.VLab(varId) & StringTable.ReadString(241810) & levelText & StringTable.ReadString(37224)
                        End If
                End Select
            End If
        Next


        'Save the variable names and the level labels of the term
        ReDim terms(termPos).NameVars(model.NumXs)
        ReDim terms(termPos).NameLevels(model.NumXs)
        For varPos = 1 To terms(termPos).NumVars
            varId = terms(termPos).VarId(varPos)
            terms(termPos).NameVars(varPos) = model.VLab(varId)
            If varId > numCovariates Then
                ' Marks the factor as used so that BuildAxisLabels can count it and list it in
                ' CatVarIdUsed.
                model.Vars(varId).CatVarIdUsed = 1
                terms(termPos).NameLevels(varId) = ProcDataHelpers.FormatValue(model.Cat(varId - numCovariates).C(terms(termPos).Lvl(varPos)), model.Vars(varId))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Labels every term, stores each label and a single LSMean level label, and then builds the
    ''' column labels XLab. Each column label is split into two header lines, XLab1 and XLab2, and
    ''' finally the factor variables that any term used are listed.
    ''' </summary>
    Public Sub BuildAxisLabels(ByRef labelMode As Integer, ByRef responseVar As Integer, ByRef numCovariates As Integer, ByRef model As LogLinearModels.MdlModelType)


        Dim term As Integer
        Dim idx As Integer
        Dim termLabel As String
        Dim levelLabel As String
        Dim splitKey As String
        Dim used As Integer
        Dim lastIdx As Integer
        Dim varIdx As Integer


        For term = 1 To model.NumXs

            termLabel = ""
            ' A term with no variables gets a fixed label, and that label also serves as its level
            ' label.
            If model.df(term).NumVars = 0 Then
                termLabel = StringTable.ReadString(341265)
                levelLabel = termLabel
            Else
                BuildTermLabels(term, numCovariates, model, termLabel, levelLabel)
            End If

            model.df(term).Label = termLabel
            ReDim model.df(term).LSMean(0)
            model.df(term).LSMean(0).Ls.Label = levelLabel
        Next

        'Hold all X labels in the XLab and setup XLab1 which will automatically be the column
        'header label
        If labelMode = 0 Then
            lastIdx = model.NumXs
            ReDim model.XLab(lastIdx)
            ReDim model.XLab1(lastIdx)
            ReDim model.XLab2(lastIdx)
            If model.NumXs > 0 Then
                model.XLab(0) = StringTable.ReadString(341265)
                model.XLab(lastIdx) = model.VLab(responseVar)
                For idx = 1 To model.NumXs - 1
                    model.XLab(idx) = model.df(idx + 1).Label
                Next
            End If
        Else
            lastIdx = model.NumXs + 1
            ReDim model.XLab(lastIdx)
            ReDim model.XLab1(lastIdx)
            ReDim model.XLab2(lastIdx)
            model.XLab(lastIdx) = model.VLab(responseVar)
            For idx = 1 To model.NumXs
                model.XLab(idx) = model.df(idx).Label
            Next
        End If

        ' Splitting follows a fixed priority. A label containing the covariate separator is split
        ' there; a label of 12 characters or fewer stays on one line; otherwise it splits at the
        ' other marker text if present, and with an empty key when not.
        For idx = 0 To lastIdx
            If InStr(model.XLab(idx), StringTable.ReadString(195739)) <> 0 Then
                splitKey = StringTable.ReadString(195739)
                ListSamples.SplitInHalf(splitKey, model.XLab(idx), model.XLab1(idx), model.XLab2(idx))
            ElseIf Len(model.XLab(idx)) <= 12 Then
                model.XLab1(idx) = model.XLab(idx)
                model.XLab2(idx) = ""
            ElseIf InStr(model.XLab(idx), StringTable.ReadString(241810)) <> 0 Then
                splitKey = StringTable.ReadString(241810)
                ListSamples.SplitInHalf(splitKey, model.XLab(idx), model.XLab1(idx), model.XLab2(idx))
            Else
                splitKey = ""
                ListSamples.SplitInHalf(splitKey, model.XLab(idx), model.XLab1(idx), model.XLab2(idx))
            End If
        Next

        'Count the variables whose levels are used in the terms
        For varIdx = 1 To model.NumXVars
            If model.Vars(varIdx).CatVarIdUsed = 1 Then
                model.NumCatVarIdUsed = model.NumCatVarIdUsed + 1
            End If
        Next
        ReDim model.CatVarIdUsed(model.NumCatVarIdUsed)
        used = 0
        For varIdx = 1 To model.NumXVars
            If model.Vars(varIdx).CatVarIdUsed = 1 Then
                used = used + 1
                model.CatVarIdUsed(used) = varIdx
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills a NumLevels × NumLevels contrast matrix for each factor with more than one level. The
    ''' factor with index factor is stored at Vars(factor + firstVar). Apart from type 5, the row at
    ''' RefIndex stays all zero, and each other row defines one contrast according to C_Type.
    ''' </summary>
    Public Sub SetContrastMatrices(ByRef firstVar As Integer, ByRef numFactors As Integer, ByRef model As LogLinearModels.MdlModelType)


        Dim factor As Integer
        Dim coef As Double
        Dim coefs(,) As Double
        Dim included() As Integer
        Dim row As Integer
        Dim col As Integer
        Dim varIdx As Integer
        Dim polyRow As Integer
        Dim remaining As Integer
        Dim position As Integer
        Dim minCoef As Double
        Dim scores() As Double


        'Setup the contrast coefficients for each of the factors involved in the model ignoring
        'the intercept


        For factor = 1 To numFactors
            varIdx = factor + firstVar
            With model.Vars(varIdx)
                If .NumLevels > 1 Then
                    'Setup contrast vector/matrix
                    ReDim .Contrast(.NumLevels, .NumLevels)
                    Select Case .C_Type
                        ' Each non-reference row has +1 in its own column and −1 in the reference
                        ' column. With 3 levels and RefIndex 3, this gives (1,0,−1) and (0,1,−1).
                        Case 1
                            For row = 1 To .NumLevels
                                If row <> .RefIndex Then

                                    For col = 1 To .NumLevels
                                        'Contrast with the reference category
                                        If col = .RefIndex Then
                                            .Contrast(row, col) = -1
                                        Else
                                            'Contrast of different categories
                                            If col = row Then
                                                .Contrast(row, col) = 1
                                            Else
                                                .Contrast(row, col) = 0
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        Case 2
                            ReDim scores(.NumLevels)
                            For row = 1 To .NumLevels
                                scores(row) = row
                            Next
                            ' Scores 1..NumLevels are equally spaced, so polynomial degrees 1 to
                            ' NumLevels−1 become the contrasts, taken in order for the
                            ' non-reference rows; row 0, the constant, is not used.
                            BuildOrthogonalPolynomials(.NumLevels, .NumLevels - 1, included, scores, coefs)

                            polyRow = 0
                            For row = 1 To .NumLevels
                                If row <> .RefIndex Then
                                    polyRow = polyRow + 1

                                    'Find the smallest positive value
                                    minCoef = Math.Abs(-1.7E+308)
                                    For col = 1 To .NumLevels
                                        coef = coefs(polyRow, col)
                                        If coef > 0.000000001 And coef < minCoef Then
                                            minCoef = coef
                                        End If
                                    Next

                                    'Normalize so that the value of the smallest coefficient is 1
                                    For col = 1 To .NumLevels
                                        .Contrast(row, col) = coefs(polyRow, col) / minCoef
                                    Next
                                End If
                            Next

                        Case 3
                            'Helmert contrasts
                            remaining = .NumLevels
                            position = 0
                            For row = 1 To .NumLevels
                                If row <> .RefIndex Then
                                    remaining = remaining - 1
                                    position = position + 1
                                    For col = 1 To .NumLevels
                                        If position > col Then
                                            .Contrast(row, col) = 0
                                        ElseIf position = col Then
                                            .Contrast(row, col) = -remaining
                                        Else
                                            .Contrast(row, col) = 1
                                        End If
                                    Next
                                End If
                            Next

                        Case 5
                            ' Type 5 uses the identity matrix, including the reference row, which
                            ' matches the full level count used for type 5 in
                            ' ComputeDegreesOfFreedom.
                            For row = 1 To .NumLevels
                                For col = 1 To .NumLevels
                                    If col = row Then
                                        .Contrast(row, col) = 1
                                    Else
                                        .Contrast(row, col) = 0
                                    End If
                                Next
                            Next
                        Case Else
                            For row = 1 To .NumLevels
                                If row <> .RefIndex Then
                                    For col = 1 To .NumLevels
                                        If col = row Then
                                            .Contrast(row, col) = 1
                                        Else
                                            .Contrast(row, col) = 0
                                        End If
                                    Next
                                End If
                            Next
                    End Select

                End If
            End With
        Next


    End Sub

    ''' <summary>
    ''' With mode 0, returns a value for the distribution family that does not depend on theta. For
    ''' Uniform it is 1 over the standard deviation, sqrt((b−a)²/12); for Bernoulli it is
    ''' 1/sqrt(p(1−p)). Any other mode uses theta and returns the square root of the absolute family
    ''' term.
    ''' </summary>
    Public Function ComputeDesignWeight(ByRef mode As Integer, ByRef family As Integer, ByRef theta As Double, ByRef value1 As Double, ByRef value2 As Double) As Double


        Dim range As Double
        Dim thetaLower As Double
        Dim expLower As Double
        Dim expUpper As Double
        Dim meanTerm As Double
        Dim firstMoment As Double
        Dim secondMoment As Double
        Dim thetaUpper As Double
        Dim result As Double
        If mode = 0 Then
            Select Case family
                Case 1
                    'Normal
                    result = value1
                Case 2
                    'Uniform
                    result = (value2 - value1) ^ 2 / 12.0#
                    result = 1 / Math.Sqrt(result)
                Case 3
                    'Bernoulli
                    result = Math.Sqrt(Math.Abs(1 / (value1 * (1.0# - value1))))
                Case Else
                    'Exponential

                    result = 1 / value2
            End Select
        Else
            Select Case family
                Case 1
                    'Normal
                    result = (value1 - theta) ^ 3
                    result = result / value1
                Case 2
                    'Uniform
                    thetaUpper = theta * value2
                    expUpper = Math.Exp(thetaUpper)
                    thetaLower = theta * value1
                    expLower = Math.Exp(thetaLower)
                    range = value2 - value1
                    meanTerm = (expUpper - expLower) / (range * theta)
                    firstMoment = (expUpper * (thetaUpper - 1) - expLower * (thetaLower - 1)) / (range * theta * theta)
                    secondMoment = (expUpper * (2 - 2 * thetaUpper + thetaUpper * thetaUpper) - expLower * (2 - 2 * thetaLower + thetaLower * thetaLower)) / (range * theta * theta * theta)
                    result = meanTerm / (meanTerm * secondMoment - firstMoment * firstMoment)
                Case 3
                    'Bernoulli
                    result = 1 / (1 - value1) + 1 / (value1 * Math.Exp(theta))
                Case Else
                    'Exponential

                    result = -theta * value1 - theta * theta / 2.0# * value2 * value2
                    ' The exponent is capped at 300 so that Math.Exp stays finite; the result is
                    ' e^min(r,300) divided by value2².
                    If result < 300 Then
                        result = 1 / value2 * (1.0# / value2) * Math.Exp(result)
                    Else
                        result = 1 / value2 * (1.0# / value2) * Math.Exp(300)
                    End If


            End Select

            result = Math.Sqrt(Math.Abs(result))
        End If

        ComputeDesignWeight = result
    End Function

    ''' <summary>
    ''' Takes logRatio = ln(deviance / weightSum) and applies one of two rational approximations,
    ''' switching at 0.5772, to get shape; scale is then deviance / shape. For deviance 3 and
    ''' weightSum 2, logRatio ≈ 0.4055, so shape ≈ 1.376 and scale ≈ 2.18.
    ''' </summary>
    Public Sub EstimateLogScaleParameter(ByRef deviance As Double, ByRef weightSum As Double, ByRef shape As Double, ByRef scale As Double, ByRef errorFlag As Integer)

        'Purpose:
        '  Calculates starting values for the free dispersion parameter assuming a gamma
        '  base variance function
        'Inputs:
        '  deviance - Deviance
        '  weightSum - Sum of the weights
        'Outputs:
        '  shape - Dispersion parameter
        Dim logRatio As Double
        errorFlag = 0
        ' errorFlag is set to 1 and the routine leaves early whenever a division would be by zero:
        ' weightSum 0, logRatio 0 (deviance equal to weightSum), or shape 0.
        If weightSum = 0 Then
            errorFlag = 1 : Exit Sub
        End If
        logRatio = Math.Log(deviance / weightSum)
        If logRatio <= 0.5772 Then
            If logRatio <> 0 Then
                shape = (0.5000876 + 0.1648852 * logRatio - 0.0544274 * logRatio * logRatio) / logRatio
            Else
                errorFlag = 1 : Exit Sub
            End If
        Else
            shape = (8.898919 + 9.05995 * logRatio + 0.9775373 * logRatio * logRatio) / logRatio
            shape = shape / (17.79728 + 11.968477 * logRatio + logRatio * logRatio)
        End If
        If shape <> 0 Then
            scale = deviance / shape
        Else
            errorFlag = 1
        End If
    End Sub

End Module
End Namespace
