' Pattern-table routines for factorial designs: a Kruskal-Wallis rank test, generation of term
' names with crossed and nested factors, stepping and decoding of level combinations, collection
' of distinct values, and construction of term labels. BuildTables fills a name table and a
' per-column sign table; BuildNames reads both to label each term and then empties the sign table,
' so those tables must be filled before BuildNames runs. BuildMatrix builds a similar labelled
' table directly from the bit patterns of row numbers. The routines share results through ByRef
' arguments and the options object, whose ColumnIndex, StartIndex, Weight, Width and Depth some of
' them read and overwrite.
Namespace Reporting
    Partial Module PatternTables
        ''	Kruskal Wallis Test
        Public Sub KruskalWallisTest(ByRef groupCount As Integer, ByRef data(,) As Double, ByRef groupSizes() As Double, ByRef statistic As Double)
            ' Computes the Kruskal-Wallis H statistic for groups whose observations sit in
            ' data(group, 1..size): all values are pooled, ranked with ties averaged, and each
            ' group's rank sum is compared with its expectation, followed by a tie correction.
            Dim groupOf() As Integer
            Dim k As Integer
            Dim t As Integer
            Dim lastValue As Double
            Dim counts(groupCount) As Integer
            Dim tieSum As Double
            Dim total As Integer
            Dim item As Integer
            Dim nPlusOne As Integer
            Dim cubeTerm As Double
            Dim tieCount As Integer
            Dim tieGroups As Integer
            Dim ranks() As Double
            Dim order() As Integer
            Dim index As Integer
            Dim rankSums() As Double
            Dim rankTotal As Double
            Dim values() As Double
            For k = 1 To groupCount
                counts(k) = groupSizes(k)
                ' counts(0) accumulates the pooled sample size N; the Double group sizes are
                ' stored as whole numbers here.
                counts(0) = counts(0) + groupSizes(k)
            Next k
            MatrixPrintHelpers.SortRowsByLength(groupCount, counts, data)
            '  Rank the data across the groups.
            ReDim values(counts(0)), order(counts(0)), groupOf(counts(0))
            total = 0
            For k = 1 To groupCount
                For item = 1 To counts(k)
                    total = total + 1
                    values(total) = data(k, item)
                    order(total) = total
                    groupOf(total) = k
                Next item
            Next k
            ' Ranks below are taken from positions in order, so order has to come back listing the
            ' pooled positions by ascending value.
            ArraySorter.ArgSortDoubles(total, values, order)
            ReDim ranks(total)
            ' Starting one below the smallest value means the first item never counts as a tie;
            ' tieCount and rankTotal start at zero, so the first item just opens a run.
            lastValue = values(order(1)) - 1
            tieSum = 0
            tieGroups = 0
            For k = 1 To total
                index = order(k)
                ranks(index) = k
                '  Test for ties.
                If values(index) = lastValue Then
                    tieCount = tieCount + 1
                    rankTotal = rankTotal + k
                    ' A run reaching the last item has no later unequal value to close it, so it
                    ' is closed here, with t counting back from k itself.
                    If k = total Then
                        If tieCount > 1 Then
                            '  Ties occur.
                            rankTotal = rankTotal / tieCount
                            For t = 0 To tieCount - 1
                                ranks(order(k - t)) = rankTotal
                            Next t
                            tieGroups = tieGroups + 1
                            ' Each tied run of size t adds t(t² − 1) to the correction; a pair
                            ' adds 2 · 3 = 6.
                            tieSum = tieSum + tieCount * ((tieCount * tieCount) - 1.0)
                        End If
                    End If
                Else
                    ' A run just ended at k − 1: its members at positions k − tieCount..k − 1 all
                    ' get the mean position, so values 3, 5, 5, 7 rank 1, 2.5, 2.5, 4.
                    If tieCount > 1 Then
                        '  Previously, ties occurred.
                        rankTotal = rankTotal / tieCount
                        For t = 1 To tieCount
                            ranks(order(k - t)) = rankTotal
                        Next t
                        tieSum = tieSum + tieCount * ((tieCount * tieCount) - 1.0)
                        tieGroups = tieGroups + 1
                    End If
                    tieCount = 1
                    lastValue = values(index)
                    rankTotal = k
                End If
            Next k
            '  Compute test statistic.
            ReDim rankSums(groupCount)
            statistic = 0
            nPlusOne = total + 1
            cubeTerm = total * ((total * total) - 1.0)
            For k = 1 To total
                rankSums(groupOf(k)) = rankSums(groupOf(k)) + ranks(k)
            Next k
            For k = 1 To groupCount
                ' Adds (R − n(N+1)/2)² / n per group using the passed sizes. Two groups of two
                ' with ranks {1,2} and {3,4}: N = 4, expected sum 5, terms 2 + 2 = 4.
                statistic = statistic + (rankSums(k) - groupSizes(k) * nPlusOne / 2) ^ 2 / groupSizes(k)
            Next k
            '  Determine the test statistic.
            statistic = statistic * 12 / total / nPlusOne
            ' Divides by 1 − Σ(t³ − t)/(N³ − N); when every value is tied, or N is 1, that factor
            ' is zero and the statistic is reported as 0 instead.
            If Math.Abs(tieSum - cubeTerm) > 0.0001 Then
                statistic = statistic / (1 - (tieSum / cubeTerm))
            Else
                statistic = 0
            End If
        End Sub

        ''' <summary>
        ''' Generates term names for factorCount factors lettered A, B, … and a sign code per term
        ''' and column. Ordinary factors are crossed with every earlier name; the factors numbered
        ''' blockFactors(1) and blockFactors(2) are nested instead, wrapping the previous name
        ''' between strings 37525 and 37224, which later code treats as opening and closing markers.
        ''' rowCount is termCount plus one closing row.
        ''' </summary>
        Public Sub BuildTables(ByRef factorCount As Integer, ByRef columnCount As Integer, ByRef termCount As Integer, ByRef rowCount As Integer, ByRef signs(,) As Integer, ByRef names(,) As String, ByRef blockFactors() As Integer, ByRef counts() As Integer, ByRef factorTypes() As Factors.FactorType)
            ' 2^factorCount bounds how many names can be produced, so it sizes the tables before
            ' the real count is known.
            termCount = 2 ^ factorCount
            ReDim signs(termCount + 1, columnCount), names(termCount + 1, 0)
            Dim inBracket As Integer
            Dim letter As String
            Dim term As String
            Dim baseTerm As String
            Dim factor As Integer = 0
            Dim columnLetter As String
            Dim pos As Integer
            Dim openPos As Integer
            Dim letterPos As Integer
            Dim closePos As Integer
            Dim k As Integer
            Dim termLength As Integer
            Dim row As Integer
            Dim termIndex As Integer = 0
            Dim removeText As String
            Do
                termIndex = termIndex + 1
                ' factor counts from 0, so Chr(factor + 65) gives A first, while blockFactors
                ' holds 1-based numbers compared through Chr(n + 64).
                term = Chr(factor + 65)
                names(termIndex, 0) = term
                If term = Chr(blockFactors(1) + 64) Then
                    term = term & StringTable.ReadString(37525) & names(termIndex - 1, 0) & StringTable.ReadString(37224)
                    names(termIndex, 0) = term
                ElseIf term = Chr(blockFactors(2) + 64) Then
                    baseTerm = names(termIndex - 1, 0)
                    ' The previous name is sorted and stripped of both markers, leaving only its
                    ' letters inside the new bracket.
                    ArraySorter.SortStringChars(baseTerm)
                    removeText = StringTable.ReadString(37224)
                    ListSamples.RemoveAllOccurrences(baseTerm, removeText)
                    removeText = StringTable.ReadString(37525)
                    ListSamples.RemoveAllOccurrences(baseTerm, removeText)
                    term = term & StringTable.ReadString(37525) & baseTerm & StringTable.ReadString(37224)
                    names(termIndex, 0) = term
                Else
                    ' The bound termIndex − 1 is fixed when the loop starts, so names added inside
                    ' it are not crossed again: with A, B, C the names are A; B, AB; C, AC, BC,
                    ' ABC.
                    For k = 1 To termIndex - 1
                        termIndex = termIndex + 1
                        names(termIndex, 0) = names(k, 0) & term
                    Next k
                End If
                factor = factor + 1
            Loop While factor < factorCount
            termCount = termIndex
            rowCount = termIndex + 1
            ReDim counts(rowCount)
            For row = 1 To termCount
                ' Puts unbracketed letters first and the bracketed part last, so a factor crossed
                ' onto a nested name, appended after its closing marker, moves in front of the
                ' bracket.
                If InStr(names(row, 0), StringTable.ReadString(37525)) > 0 Then
                    termLength = Len(names(row, 0))
                    baseTerm = "" : term = "" : inBracket = 0
                    For pos = 1 To termLength
                        letter = Mid(names(row, 0), pos, 1)
                        If letter = StringTable.ReadString(37525) Then
                            inBracket = 1 : term = term & letter
                        ElseIf letter = StringTable.ReadString(37224) Then
                            term = term & letter : inBracket = 0
                        ElseIf inBracket = 0 Then
                            baseTerm = baseTerm & letter
                        Else
                            term = term & letter
                        End If
                    Next pos
                    names(row, 0) = baseTerm & term
                End If
            Next row
            ' The closing row is named from the last term's letters, sorted and without markers,
            ' between string 932480 and the closing marker.
            baseTerm = names(termCount, 0)
            ArraySorter.SortStringChars(baseTerm)
            removeText = StringTable.ReadString(37224)
            ListSamples.RemoveAllOccurrences(baseTerm, removeText)
            removeText = StringTable.ReadString(37525)
            ListSamples.RemoveAllOccurrences(baseTerm, removeText)
            term = StringTable.ReadString(932480) & baseTerm & StringTable.ReadString(37224)
            names(rowCount, 0) = term
            '  Now set the train signs.
            For termIndex = 1 To rowCount
                For factor = 1 To columnCount
                    If factor < columnCount Then
                        columnLetter = Chr(factor + 64)
                    Else
                        ' The last column is matched by string 181898, the same string BuildMatrix
                        ' uses to name its final row.
                        columnLetter = StringTable.ReadString(181898)
                    End If
                    openPos = InStr(names(termIndex, 0), StringTable.ReadString(37525))
                    letterPos = InStr(names(termIndex, 0), columnLetter)
                    closePos = InStr(names(termIndex, 0), StringTable.ReadString(37224))
                    If letterPos <> 0 Then
                        ' A letter between the first opening and first closing marker gets code
                        ' 49, as does a letter whose factor has Fixed of ±1; otherwise 48. Without
                        ' brackets both positions are 0, so only the Fixed test applies.
                        If openPos < letterPos And letterPos < closePos Then
                            signs(termIndex, factor) = 49
                        ElseIf Math.Abs(factorTypes(factor).Fixed) = 1 Then
                            signs(termIndex, factor) = 49
                        Else
                            signs(termIndex, factor) = 48
                        End If
                    Else
                        ' 32 plus an uppercase letter's code is its lowercase code; BuildNames
                        ' turns stored codes back into characters with Chr.
                        signs(termIndex, factor) = 32 + Asc(columnLetter)
                    End If
                Next factor
            Next termIndex
        End Sub

        ''' <summary>
        ''' Same odometer step as AdvanceCombinationInt, with the position count taken from
        ''' options.ColumnIndex.
        ''' </summary>
        Public Sub AdvanceCombination(ByRef options As Factors.AnalysisOptions, ByRef maxLevels() As Integer, ByRef levels() As Integer, ByRef active() As Integer)
            Dim k As Integer
            For k = options.ColumnIndex To 1 Step -1
                If active(k) > 0 Then
                    If levels(k) < maxLevels(k) Then
                        levels(k) = levels(k) + 1
                        For later As Integer = k + 1 To options.ColumnIndex
                            If active(later) > 0 Then levels(later) = 1 Else levels(later) = 0
                        Next later
                        k = 0
                    End If
                End If
            Next k
        End Sub

        ''' <summary>
        ''' Returns values(1) plus multipliers(k) · values(k) for k = 2..count, ignoring
        ''' multipliers(1): values (2,3) with multipliers(2) = 4 give 14. A count below 2 returns
        ''' values(1) alone.
        ''' </summary>
        Public Sub ComputeLinearSum(ByRef count As Integer, ByRef values() As Integer, ByRef multipliers() As Integer, ByRef total As Integer)
            Dim k As Integer
            total = values(1)
            If count < 2 Then Exit Sub
            For k = 2 To count
                total = total + multipliers(k) * values(k)
            Next k
        End Sub

        Public Sub ComputeLinearSumWithOffset(ByRef count As Integer, ByRef values() As Integer, ByRef multipliers() As Integer, ByRef total As Integer)
            Dim k As Integer
            total = values(1)
            If count < 2 Then Exit Sub
            For k = 2 To count
                total = total + multipliers(k) * values(k)
            Next k
            ' multipliers(1) is added as an offset only when count is at least 2, since the early
            ' exit skips this line.
            total = total + multipliers(1)
        End Sub

        ''' <summary>
        ''' Turns a zero-based index into per-factor digits, highest factor most significant, where
        ''' factor k ranges over 0..levelCounts(k). Factors whose Fixed is not above −1 get 0 and
        ''' are skipped; total must equal the product of the other radices for the digits to stay in
        ''' range.
        ''' </summary>
        Public Sub DecodeMixedRadix(ByRef index As Integer, ByRef total As Double, ByRef options As Factors.AnalysisOptions, ByRef levelCounts() As Integer, ByRef levels() As Integer, ByRef factorTypes() As Factors.FactorType)
            Dim quotient As Double
            Dim k As Integer
            Dim divisor As Double
            Dim remainder As Double
            ' Example: levelCounts (1,2), total 6, index 4: remainder 5; k = 2: divisor 2,
            ' quotient 2.5 rounds up to 3, remainder 1, digit 2; k = 1: divisor 1, quotient 1,
            ' digit 0. Check: 0 + 2 · 2 = 4.
            remainder = index + 1
            divisor = total
            For k = options.ColumnIndex To 1 Step -1
                If factorTypes(k).Fixed > -1 Then
                    divisor = divisor / (levelCounts(k) + 1)
                    quotient = remainder / divisor
                    levels(k) = Int(quotient)
                    ' Int plus the sign of the fractional part rounds a positive quotient up,
                    ' leaving an exact one unchanged.
                    levels(k) = levels(k) + Math.Sign(quotient - levels(k))
                    remainder = remainder - (levels(k) - 1) * divisor
                    levels(k) = levels(k) - 1
                Else
                    levels(k) = 0
                End If
            Next k
        End Sub

        ''' <summary>
        ''' One-based variant: index starts at 1, digits land in 1..levelCounts(k), no factor is
        ''' skipped and options.Weight must be the product of all levelCounts. levelCounts (2,3),
        ''' Weight 6, index 5 gives (1,3).
        ''' </summary>
        Public Sub DecodeMixedRadixValues(ByRef index As Integer, ByRef options As Factors.AnalysisOptions, ByRef levelCounts() As Integer, ByRef levels() As Integer)
            Dim quotient As Double
            Dim k As Integer
            Dim divisor As Double
            Dim remainder As Double
            remainder = index
            divisor = options.Weight
            For k = options.ColumnIndex To 1 Step -1
                divisor = divisor / levelCounts(k)
                quotient = remainder / divisor
                levels(k) = Int(quotient)
                levels(k) = levels(k) + Math.Sign(quotient - levels(k))
                remainder = remainder - (levels(k) - 1) * divisor
            Next k
        End Sub

        ''' <summary>
        ''' Drops the last segment of labels(index) and looks the rest up in labels(1..count); the
        ''' highest exact match sets found and label becomes names(found, 0), otherwise found is 0
        ''' and label is string 932485.
        ''' </summary>
        Public Sub ResolveLabel(ByRef index As Integer, ByRef count As Integer, ByRef labels() As String, ByRef names(,) As String, ByRef found As Integer, ByRef label As String)
            Dim k As Integer
            label = labels(index)
            ' Scanning from the end finds the last string 393449, the separator BuildNames appends
            ' after each part, and cuts from there; a label without one is looked up whole.
            For k = Len(label) To 1 Step -1
                If Mid(label, k, 1) = StringTable.ReadString(393449) Then label = Left(label, k - 1) : k = 0
            Next k
            found = 0
            For k = count To 1 Step -1
                If label = labels(k) Then found = k : k = 0 : label = names(found, 0)
            Next k
            If found = 0 Then label = StringTable.ReadString(932485)
        End Sub

        ''' <summary>
        ''' Same sum as ComputeLinearSum with the count taken from options.ColumnIndex.
        ''' </summary>
        Public Sub ComputeLinearSumFactors(ByRef options As Factors.AnalysisOptions, ByRef values() As Integer, ByRef multipliers() As Integer, ByRef total As Integer)
            Dim k As Integer
            total = values(1)
            If options.ColumnIndex < 2 Then Exit Sub
            For k = 2 To options.ColumnIndex
                total = total + multipliers(k) * values(k)
            Next k
        End Sub

        ''' <summary>
        ''' Pools the row's values for factors 1 and 2 into one list, distinct(1, 1..used(1)),
        ''' adding each only when ComputeGroupStatistic returns 0 for it. capacity is the list's
        ''' upper bound and grows by 100; ReDim Preserve may change only the last dimension.
        ''' </summary>
        Public Sub UpdateFactorPair(ByRef count As Integer, ByRef capacity As Integer, ByRef factorTypes() As Factors.FactorType, ByRef used() As Integer, ByRef row() As Object, ByRef distinct(,) As Object)
            Dim usedCount As Integer
            Dim first As Object
            Dim second As Object
            Dim firstFound As Integer
            Dim secondFound As Integer
            first = row(factorTypes(1).Var.VarNo)
            second = row(factorTypes(2).Var.VarNo)
            usedCount = used(1)
            If usedCount > 0 Then
                firstFound = ComputeGroupStatistic(first, usedCount, 1, factorTypes(1).Var.DataType, distinct)
                If firstFound = 0 Then
                    usedCount = usedCount + 1
                    If usedCount > capacity Then
                        capacity = capacity + 100
                        ReDim Preserve distinct(1, capacity)
                    End If
                    distinct(1, usedCount) = first
                    used(1) = usedCount
                End If
            Else
                ' An empty list is seeded with the first value unchecked, so the second value is
                ' always looked up against at least one entry.
                usedCount = 1
                used(1) = 1
                distinct(1, 1) = first
            End If
            If usedCount > 0 Then
                secondFound = ComputeGroupStatistic(second, usedCount, 1, factorTypes(2).Var.DataType, distinct)
                If secondFound = 0 Then
                    usedCount = usedCount + 1
                    If usedCount > capacity Then
                        capacity = capacity + 100
                        ReDim Preserve distinct(1, capacity)
                    End If
                    distinct(1, usedCount) = second
                    used(1) = usedCount
                End If
            Else
                used(1) = 1
                distinct(1, 1) = first
            End If
        End Sub

        ''' <summary>
        ''' Keeps one distinct-value list per factor in row distinct(factor, …), with used(factor)
        ''' its length; a value is appended only when ComputeGroupStatistic returns 0.
        ''' </summary>
        Public Sub UpdateFactorsLoop(ByRef count As Integer, ByRef capacity As Integer, ByRef factorTypes() As Factors.FactorType, ByRef used() As Integer, ByRef row() As Object, ByRef distinct(,) As Object)
            Dim factor As Integer
            Dim usedCount As Integer
            Dim found As Integer
            Dim value As Object
            For factor = 1 To count
                value = row(factorTypes(factor).Var.VarNo)
                usedCount = used(factor)
                If usedCount > 0 Then
                    found = ComputeGroupStatistic(value, usedCount, factor, factorTypes(factor).Var.DataType, distinct)
                    If found = 0 Then
                        usedCount = usedCount + 1
                        If usedCount > capacity Then
                            ' capacity is a single column bound shared by all factors, so growth
                            ' for one factor widens every row.
                            capacity = capacity + 20
                            ReDim Preserve distinct(count, capacity)
                        End If
                        distinct(factor, usedCount) = value
                        used(factor) = usedCount
                    End If
                Else
                    ' A factor's first value is stored without a capacity check, relying on
                    ' distinct already having column 1.
                    used(factor) = 1
                    distinct(factor, 1) = value
                End If
            Next factor
        End Sub

        ''' <summary>
        ''' Labels each included term from the names and sign codes in the BuildTables layout, then
        ''' flags which of the first options.StartIndex terms are fixed. Every included term whose
        ''' name contains all of this term's letters contributes its codes for the columns outside
        ''' the term, then its unbracketed letters and a separator.
        ''' </summary>
        Public Sub BuildNames(ByRef options As Factors.AnalysisOptions, ByRef factorTypes() As Factors.FactorType, ByRef termCount As Integer, ByRef factorCount As Integer, ByRef included() As Integer, ByRef names(,) As String, ByRef labels() As String, ByRef fixedFlags() As Integer, ByRef signs(,) As Integer)
            Dim term As Integer
            Dim code As String
            Dim letter As String
            Dim column As Integer
            Dim inBracket As Integer
            Dim part As String
            Dim pos As Integer
            Dim k As Integer
            Dim factor As Integer
            Dim termLength As Integer
            Dim charPos As Integer
            Dim missing As Integer
            Dim other As Integer
            Dim removeText As String
            ReDim labels(termCount)
            For term = 1 To termCount
                If included(term) = 1 Then
                    termLength = Len(names(term, 0))
                    For other = termCount To 1 Step -1
                        If included(other) = 1 Then
                            missing = 0
                            ' missing becomes 1 when a letter of term is absent from other;
                            ' markers are skipped, and a term always contains itself.
                            For charPos = termLength To 1 Step -1
                                part = Mid(names(term, 0), charPos, 1)
                                If InStr(part, StringTable.ReadString(37525)) + InStr(part, StringTable.ReadString(37224)) = 0 Then
                                    If InStr(names(other, 0), part) = 0 Then missing = 1
                                End If
                            Next charPos
                            If missing = 0 Then
                                code = ""
                                For column = 1 To factorCount
                                    If InStr(names(term, 0), Chr(column + 64)) = 0 Then
                                        code = code & Chr(signs(other, column))
                                    End If
                                Next column
                                ' A code containing string 5922 drops this contributor; otherwise
                                ' every string 28406 is removed before appending.
                                If InStr(code, StringTable.ReadString(5922)) > 0 Then
                                    code = ""
                                Else
                                    removeText = StringTable.ReadString(28406)
                                    ListSamples.RemoveAllOccurrences(code, removeText)
                                    labels(term) = labels(term) & code
                                    code = names(other, 0)
                                    part = ""
                                    inBracket = 0 : pos = 0
                                    ' Keeps only other's letters outside brackets, e.g. a nested
                                    ' name keeps the letters before its bracket.
                                    Do
                                        pos = pos + 1
                                        letter = Mid(code, pos, 1)
                                        If letter = StringTable.ReadString(37525) Then
                                            inBracket = 1
                                        ElseIf letter = StringTable.ReadString(37224) Then
                                            inBracket = 0
                                        End If
                                        If inBracket = 0 Then
                                            If letter <> StringTable.ReadString(37224) And letter <> StringTable.ReadString(37525) Then part = part & letter
                                        End If
                                    Loop Until pos >= Len(code)
                                    If part > "" Then labels(term) = labels(term) & part & StringTable.ReadString(393449)
                                End If
                            End If
                        End If
                    Next other
                    ' Removes the final character, the separator after the last part.
                    labels(term) = Left(labels(term), Len(labels(term)) - 1)
                End If
            Next term
            '  Now find out which terms in a combination are fixed
            ReDim fixedFlags(termCount)
            fixedFlags(termCount) = 1
            For term = 1 To options.StartIndex
                If names(term, 0) > "" Then
                    If InStr(names(term, 0), StringTable.ReadString(37525)) = 0 Then
                        ' Overwrites options.Depth; letters map to factors by A = 1, and any
                        ' factor with nonzero Fixed flags the term, as does any bracketed name.
                        options.Depth = Len(names(term, 0))
                        For k = 1 To options.Depth
                            factor = Asc(Mid(names(term, 0), k, 1)) - 64
                            If factorTypes(factor).Fixed <> 0 Then
                                fixedFlags(term) = 1 : Exit For
                            End If
                        Next k
                    Else
                        '  A combination
                        fixedFlags(term) = 1
                    End If
                End If
            Next term
            ' The sign table is emptied, so it must be filled again before another call.
            ReDim signs(0, 0)
        End Sub

        ''' <summary>
        ''' Builds one row per factor subset plus a final row at options.StartIndex: column 0 names
        ''' the row, columns 1..ColumnIndex hold a code per factor and labels lists rows containing
        ''' the term. degrees gets each term's product of (levels − 1); the final row gets what
        ''' remains of Height − 1.
        ''' </summary>
        Public Sub BuildMatrix(ByRef options As Factors.AnalysisOptions, ByRef factorTypes() As Factors.FactorType, ByRef matrix(,) As String, ByRef labels() As String, ByRef degrees() As Integer, ByRef fixedCounts() As Integer, ByRef inTerm() As Integer, ByRef inOther() As Integer, ByRef levels() As Integer)
            Dim product As Integer
            Dim term As Integer
            Dim other As Integer
            Dim column As Integer
            Dim factor As Integer
            Dim otherFactor As Integer
            Dim otherLength As Integer
            Dim lastColumn As Integer = options.ColumnIndex + 1

            options.Width = options.Height - 1
            ReDim matrix(options.StartIndex, lastColumn), labels(options.StartIndex), degrees(options.StartIndex), fixedCounts(options.StartIndex)
            fixedCounts(options.StartIndex) = 1
            Dim code As String, termName As String, isSubsidiary As Integer
            For term = 1 To options.StartIndex - 1
                ' Term rows get string 306723 in the extra column; the final row gets 28406 in
                ' every column.
                matrix(term, lastColumn) = StringTable.ReadString(306723)
            Next term
            For column = 1 To lastColumn
                matrix(options.StartIndex, column) = StringTable.ReadString(28406)
            Next column
            code = ""
            '  Get factor levels.
            For term = 1 To options.StartIndex - 1
                product = 1
                For column = 1 To options.ColumnIndex
                    ' Row bits choose factors: row 5 = binary 101 gives AC with degrees (levels(1)
                    ' − 1)(levels(3) − 1), 2 · 3 = 6 for levels 3, 2, 4.
                    If (term And 2 ^ (column - 1)) > 0 Then
                        product = product * (levels(column) - 1)
                        code = code & Chr(64 + column)
                    End If
                Next column
                options.Width = options.Width - product
                degrees(term) = product
                matrix(term, 0) = code
                code = ""
            Next term
            '  Now add the constant.
            degrees(options.StartIndex) = options.Width
            matrix(options.StartIndex, 0) = StringTable.ReadString(181898)
            For term = 1 To options.StartIndex - 1
                termName = matrix(term, 0)
                options.Depth = Len(termName)
                For column = 1 To options.Depth
                    factor = Asc(Mid(termName, column, 1)) - 64
                    ' A factor with Fixed 0 is coded string 5922; any other becomes 28406 and
                    ' counts in fixedCounts, which starts at 1 for the final row.
                    Select Case factorTypes(factor).Fixed
                        Case 0
                            matrix(term, factor) = StringTable.ReadString(5922)
                        Case Else
                            matrix(term, factor) = StringTable.ReadString(28406)
                            fixedCounts(term) = fixedCounts(term) + 1
                    End Select
                Next column
            Next term
            For term = 1 To options.StartIndex - 1
                For column = 1 To options.ColumnIndex
                    ' Factors outside the term get their lowercase letter, Chr(96 + column): a for
                    ' column 1.
                    If matrix(term, column) = "" Then matrix(term, column) = Chr(96 + column)
                Next column
            Next term
            For term = 1 To options.StartIndex - 1
                termName = matrix(term, 0)
                '  Determine how many variables in the term.
                options.Depth = Len(termName)
                '  Set all levels to zero for this term.
                For column = 1 To lastColumn
                    inTerm(column) = 0
                    inOther(column) = 0
                Next column
                For column = 1 To options.Depth
                    factor = Asc(Mid(termName, column, 1)) - 64
                    inTerm(factor) = 1
                Next column
                '  Set up Train signs for this term.
                labels(term) = ""
                ' Scans from the final row back to the term; the final row always counts as
                ' containing the term, another only when its name has every factor of term.
                For other = options.StartIndex To term Step -1
                    isSubsidiary = 1
                    If other < options.StartIndex Then
                        otherLength = Len(matrix(other, 0))
                        For column = 1 To options.ColumnIndex
                            inOther(column) = 0
                        Next column
                        For column = 1 To otherLength
                            otherFactor = Asc(Mid(matrix(other, 0), column, 1)) - 64
                            inOther(otherFactor) = 1
                        Next column
                        '  Check for subsidiaries.
                        For column = 1 To options.ColumnIndex
                            If inTerm(column) = 1 And inOther(column) = 0 Then isSubsidiary = 0
                        Next column
                    End If
                    code = ""
                    If isSubsidiary = 1 Then
                        '  Subsidiary so add its nonzero variables to Train signs.
                        For column = 1 To lastColumn
                            If inTerm(column) <> 1 Then
                                If matrix(other, column) <> StringTable.ReadString(28406) Then
                                    code = code & matrix(other, column)
                                End If
                            End If
                        Next column
                        ' As in BuildNames, a code containing string 5922 is skipped; otherwise
                        ' code, row name and separator are appended.
                        If InStr(code, StringTable.ReadString(5922)) = 0 Then labels(term) = labels(term) & code & matrix(other, 0) & StringTable.ReadString(393449)
                    End If
                Next other
                If Len(labels(term)) > 1 Then labels(term) = Left(labels(term), Len(labels(term)) - 1)
            Next term
            labels(options.StartIndex) = options.Caption
        End Sub

    End Module
End Namespace
