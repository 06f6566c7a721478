' Computes a score for each cell of every marked term and stores it in Forces, then puts the cell
' arrays back. After snapshotting FittedCells and ObservedCells, it calls ComputeDistribution and
' ProcessNotes, which must run first and may set _errorMessage. The first pass subtracts each
' lower term's cell value in Loads from the matching cells of every term that contains it. The
' second pass adds Gap-weighted reciprocals over the sub-terms of each term, adds Delta, and
' scales by CellCount to give a root. Counts, Orders, Sizes, Extents and Pairs serve as shared
' counter state, so the nested loops depend on the order in which they call the PatternTables
' helpers.
Imports System.Math

Namespace Reporting
    Partial Friend NotInheritable Class CompatibilitySolver

        Private Sub ComputeScores()
            Dim lastFittedCells() As Double
            Dim lastObservedCells() As Double
            Dim workCounts() As Integer

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(78))

            Beam = 2

            ' Snapshot FittedCells and ObservedCells for indexes 0 to CellCount before the two calls below, so
            ' the loop at the end can put them back.
            ReDim lastObservedCells(CellCount)
            ReDim lastFittedCells(CellCount)

            For Run = 0 To CellCount
                lastFittedCells(Run) = FittedCells(Run)
                lastObservedCells(Run) = ObservedCells(Run)
            Next

            ComputeDistribution()

            ' On an error the method returns here, before the restore loop at the end, so
            ' FittedCells and ObservedCells keep whatever the called routines left in them.
            If Len(_errorMessage) > 0 Then Exit Sub

            ProcessNotes()

            If Len(_errorMessage) > 0 Then Exit Sub

            ' Extents and Sizes are sized for factor indexes 1 to FactorCount and act as the level
            ' counters of the inner term in both passes.
            ReDim Extents(FactorCount)
            ReDim Sizes(FactorCount)

            ' First pass: for each marked term Run, the last combination excluded, every cell
            ' value is subtracted from the cells of each larger term that agree with it.
            For Run = 1 To CombinationCount - 1
                If Run Mod 8 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                If Markers(Run) = 1 Then
                    ' Stage is the length of Run's name, and Selected is later compared with it.
                    Stage = Len(TermNames(Run))
                    Text = TermNames(Run)
                    Rib = 1
                    For Height = 1 To FactorCount
                        ' Factor Height is in the term when its letter appears in the name: factor
                        ' 1 is "A" and factor 2 is "B". With "AB" and levels 2 and 3, Rib is 6
                        ' cells.
                        If InStr(Text, Chr(Height + 64)) > 0 Then
                            Orders(Height) = 1
                            Counts(Height) = 1
                            Rib = Rib * FactorLevels(Height)
                        Else
                            Counts(Height) = 0
                            Orders(Height) = 0
                        End If
                    Next
                    For Panel = 1 To Rib
                        PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
                        ' Ceiling is read once per cell of Run, before any Loads entry of a
                        ' containing term is changed.
                        Ceiling = Loads(Retries)
                        For Chunk = Run + 1 To CombinationCount
                            ' This keeps only Chunks whose bits contain all of Run's bits. With
                            ' Run 2, Chunk 6 passes (6 And 2 = 2) and Chunk 5 does not (5 And 2 =
                            ' 0).
                            If (Chunk And Run) = Run Then
                                Loops = Len(TermNames(Chunk))
                                Token = TermNames(Chunk)
                                Deck = 1
                                For Height = 1 To FactorCount
                                    If InStr(Token, Chr(Height + 64)) > 0 Then
                                        Extents(Height) = 1
                                        Sizes(Height) = 1
                                        Deck = Deck * FactorLevels(Height)
                                    Else
                                        Sizes(Height) = 0
                                        Extents(Height) = 0
                                    End If
                                Next
                                For Zone = 1 To Deck
                                    PatternTables.ComputeLinearSum(FactorCount, Sizes, Pairs, Shift)
                                    Selected = 0
                                    For Height = 1 To FactorCount
                                        ' A factor counts as matching only if it belongs to Run
                                        ' and Chunk's current level on it equals Run's.
                                        If Counts(Height) > 0 AndAlso Counts(Height) = Sizes(Height) Then
                                            Selected = Selected + 1
                                        End If
                                    Next
                                    If Selected = Stage Then
                                        Loads(Shift) = Loads(Shift) - Ceiling
                                    End If
                                    PatternTables.AdvanceCombinationInt(FactorCount, FactorLevels, Sizes, Extents)
                                Next
                            End If
                        Next
                        ' This moves Counts to Run's next cell, and Orders tracks which factors
                        ' are counted.
                        PatternTables.AdvanceCombinationInt(FactorCount, FactorLevels, Counts, Orders)
                    Next
                End If
            Next

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(79))

            RowCount = 1

            ' Second pass: for each cell of each marked term, it sums Gap terms over every
            ' non-empty subset Chunk of Run, the last combination included.
            For Run = 1 To CombinationCount
                If Run Mod 20 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                If Markers(Run) = 1 Then
                    Stage = Len(TermNames(Run))
                    Text = TermNames(Run)
                    Rib = 1
                    For Height = 1 To FactorCount
                        If InStr(Text, Chr(Height + 64)) > 0 Then
                            Rib = Rib * FactorLevels(Height)
                            Orders(Height) = 1
                            Counts(Height) = 1
                        Else
                            Counts(Height) = 0
                            Orders(Height) = 0
                        End If
                    Next
                    For Panel = 1 To Rib
                        PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
                        For Chunk = 1 To Run
                            ' This keeps the subsets of Run. With Run 6, Chunks 2, 4 and 6 pass
                            ' and 1 does not.
                            If (Run And Chunk) = Chunk Then
                                Loops = Len(TermNames(Chunk))
                                Token = TermNames(Chunk)
                                Deck = 1
                                ReDim workCounts(FactorCount)
                                Gap = 1
                                For Height = 1 To FactorCount
                                    If InStr(Token, Chr(Height + 64)) > 0 Then
                                        ' Chunk's factors stay fixed at Run's current cell, with
                                        ' Sizes and Extents copied from Counts and Orders. The
                                        ' other factors start at level 1 and are varied.
                                        Extents(Height) = Orders(Height)
                                        Sizes(Height) = Counts(Height)
                                        workCounts(Height) = Counts(Height)
                                        ' Gap is the product of w × (w − 2) over Chunk's factors.
                                        ' FactorLevels 3 and 4 give 3 × 1 × 4 × 2 = 24. Any factor with
                                        ' weight 2 or less sets Gap to 0, and that sub-term adds
                                        ' nothing.
                                        If FactorLevels(Height) > 2 Then
                                            Gap = Gap * FactorLevels(Height) * (FactorLevels(Height) - 2)
                                        Else
                                            Gap = 0
                                        End If
                                    Else
                                        ' Deck counts the combinations of the factors outside
                                        ' Chunk. With free factors of levels 2 and 4, the zone
                                        ' loop runs 8 times.
                                        Deck = Deck * FactorLevels(Height)
                                        workCounts(Height) = 1
                                        Sizes(Height) = 0
                                        Extents(Height) = 0
                                    End If
                                Next
                                For Zone = 1 To Deck
                                    PatternTables.ComputeLinearSum(FactorCount, workCounts, Pairs, Kind)
                                    If Gap > 0 Then
                                        ' A nonzero Gauge divides by _weights. Otherwise the
                                        ' divisor is the fitted value at Starts(Kind), and values
                                        ' at or below 1e-10 are skipped so that near-zero cells
                                        ' add nothing.
                                        If Gauge <> 0 Then
                                            Forces(Retries) = Forces(Retries) + Gap / _weights(Kind)
                                        ElseIf FittedCells(Starts(Kind)) > 0.0000000001 Then
                                            Forces(Retries) = Forces(Retries) + Gap / FittedCells(Starts(Kind))
                                        End If
                                    End If
                                    AdvanceCounters(FactorCount, FactorLevels, Sizes, Extents, workCounts)
                                Next
                            End If
                        Next
                        ' Delta is added, the sum is divided by CellCount squared, and the root is
                        ' taken. With a sum of 8, Delta 10 and CellCount 3: 18 / 9 = 2, root 1.414.
                        Forces(Retries) = (Forces(Retries) + Delta) / CellCount / CellCount
                        Forces(Retries) = Sqrt(Forces(Retries))
                        PatternTables.AdvanceCombinationInt(FactorCount, FactorLevels, Counts, Orders)
                    Next
                End If
            Next

            ' Index 0 gets the same formula with no sum. Delta 18 and CellCount 3 give 18 / 9 = 2,
            ' with root 1.414.
            Forces(0) = Delta / CellCount / CellCount
            Forces(0) = Sqrt(Forces(0))

            RowCount = 1

            ' Counts is reset to level 1 on every factor, the first combination, before the
            ' restore loop walks the cells in order.
            For Group = 1 To FactorCount
                Counts(Group) = 1
            Next

            For Run = 1 To CellCount
                PatternTables.ComputeLinearSum(FactorCount, Counts, Pairs, Retries)
                ' _weights is refilled from the snapshot, at the index ComputeLinearSum gives for
                ' the current Counts, while the two cell arrays are restored by position.
                _weights(Retries) = lastObservedCells(Run)
                ObservedCells(Run) = lastObservedCells(Run)
                FittedCells(Run) = lastFittedCells(Run)
                AdvanceCounters()
            Next

            ' Shrinking the snapshots to one element releases their storage before the method
            ' returns.
            ReDim lastObservedCells(0)
            ReDim lastFittedCells(0)
        End Sub

    End Class
End Namespace
