' Runs a linear-model analysis of variance with covariates for one response. Each active
' observation becomes a row holding covariate values, sum-to-zero factor-term columns and the
' response. The routine accumulates the centered cross-product matrix of these rows in triangular
' storage, then pivots that matrix row by row and reads sums of squares from its
' response-by-response entry. RunAnalysis works on class-level state throughout (term lists, level
' counts, the Active and Observed arrays, Matrix, MatrixB and MatrixC), so its passes must run in
' the order written. Terms whose names contain a marker string stay out of the regression and
' instead get a between-cell sum of squares, minus the contributions of the lower terms they
' contain. Results land in TermSS, TermDF, Coefficients, ErrorSS and Data.ErrorDF, or an error
' text is left in ErrorMessage.
Namespace Reporting

    Partial Friend NotInheritable Class AnalysisEngine

        Private Sub RunAnalysis()
            ' Local scratch arrays used only for marker terms: per-cell observation counts,
            ' place-value multipliers and the level count of each factor in the term.
            Dim CellCounts(), Multipliers(), LevelSizes() As Integer

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920637))

            ' UsedFlags keeps the caller's inclusion state for every term, while Included is
            ' narrowed to the terms that become regression columns. A term whose name contains the
            ' marker string is dropped from Included here but stays flagged in UsedFlags for the
            ' between-cell pass further down. TermColumnCount sums the degrees of freedom of the
            ' remaining terms, one design column per degree of freedom.
            TermColumnCount = 0
            ReDim UsedFlags(ErrorTerm)
            For [Loop] = 1 To Data.TermCount
                UsedFlags([Loop]) = Included([Loop])
                If Included([Loop]) = 1 Then
                    If InStr(TermNames([Loop], 0), StringTable.ReadString(37525)) > 0 Then
                        Included([Loop]) = 0
                    Else
                        TermColumnCount = TermColumnCount + TermDF([Loop])
                    End If
                End If
            Next
            ChartHelpers.PollForCancel()

            ' The error term is never a regression term but is always treated as used, so the
            ' between-cell pass reaches it. N counts one column per covariate, one per term degree
            ' of freedom and one for the response, which is always column N; for example 2
            ' covariates plus terms with 2 and 3 degrees of freedom give N = 8.
            Included(ErrorTerm) = 0
            UsedFlags(ErrorTerm) = 1
            N = 1 + TermColumnCount + Data.CovariateCount
            ComputeResultIndices()
            ChartHelpers.PollForCancel()

            ReDim Vector(N)

            ' Designs wider than 2000 columns are refused before the triangular matrices are
            ' allocated, and the caller finds the reason in ErrorMessage.
            If N > 2000 Then
                ErrorMessage = ErrorTexts(66)
                Return
            End If

            ' RowFinal and ColFinal locate the response-by-response cell (N, N) in triangular
            ' storage; every sum of squares below is read from that cell. NumRows and NumCols give
            ' the storage size for the three working matrices.
            MatrixPrintHelpers.MapTriangularIndex(N, N, RowFinal, ColFinal)
            MatrixPrintHelpers.MapTriangularIndexSafe(N, N, NumRows, NumCols)
            ReDim ColumnSums(N)
            ReDim Flags2(N)
            ReDim Matrix(NumRows, NumCols)
            ReDim MatrixB(NumRows, NumCols)
            ReDim MatrixC(NumRows, NumCols)

            ' First pass: code each active observation and accumulate column sums, which become
            ' column means before the second pass centers the data with them.
            NonZeroTotal = 0
            For ObsIdx = FirstObs To ObsCount
                ' Every 50th observation posts a progress note and gives the user a chance to
                ' cancel.
                If ObsIdx Mod 50 = 0 Then
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920710) & ObsIdx)
                    ChartHelpers.PollForCancel()
                End If
                ' Active(ObsIdx) is overwritten with the cell code Target, so it must stay
                ' positive for the later passes, which filter on Active > 0 and decode it back
                ' into factor levels. Degrees counts observations per group only in this pass, so
                ' each row is counted once.
                If Active(ObsIdx) > 0 Then
                    ProcDataHelpers.LoadRowValuesOrBlank(ObsIdx, VarCount, CellValues, Values, Status)
                    For K = 1 To Data.FactorCount
                        Levels2(K) = PatternTables.ComputeGroupStatistic(Values(Variables(K).Var.VarNo), LevelsPerFactor(K), K, Variables(K).Var.DataType, Cells)
                    Next
                    PatternTables.ComputeLinearSumFactors(Data, Levels2, Mapping, Group)
                    PatternTables.ComputeLinearSumWithOffset(Data.FactorCount, Levels2, Polynomial, Target)
                    Active(ObsIdx) = Target
                    Degrees(Group) = Degrees(Group) + 1

                    ' Exponents holds the observed level of each factor for the coding below; only
                    ' factors with Fixed above -1 are refreshed for this row.
                    For K = 1 To Data.FactorCount
                        If Variables(K).Fixed > -1 Then
                            Exponents(K) = PatternTables.ComputeGroupStatistic(Values(Variables(K).Var.VarNo), LevelsPerFactor(K), K, Variables(K).Var.DataType, Cells)
                        End If
                    Next

                    ' Covariates fill positions 1 through CovariateCount, taken from the Factors
                    ' list.
                    Position = 0
                    For ColumnPos = 1 To Data.CovariateCount
                        Position = Position + 1
                        Vector(Position) = CDbl(Values(Factors(ColumnPos).Var.VarNo))
                    Next

                    ' Each included term expands into TermDF columns of sum-to-zero coding, its
                    ' name read letter by letter with A as factor 1, B as factor 2 and so on. The
                    ' column number minus one is split into mixed-radix digits with base levels
                    ' minus one per factor. Each factor contributes -1 at its last level, +1 at
                    ' the level matching its digit plus one, and 0 otherwise, and the column value
                    ' is the product.
                    For [Loop] = 1 To Data.TermCount
                        If Included([Loop]) = 1 Then
                            WordLength = Len(TermNames([Loop], 0))
                            ColLevel = TermDF([Loop])
                            For ColumnPos = 1 To ColLevel
                                Position = Position + 1
                                Term = 1.0
                                Numerator = ColumnPos - 1
                                For CharIndex = 1 To WordLength
                                    ' For term AB with A at 3 levels and B at 2, column 2 starts
                                    ' with Numerator 1. A gets Divisor 2 and Remainder 1, so A at
                                    ' level 2 gives +1, level 3 gives -1 and level 1 gives 0.
                                    ' Numerator then becomes 0, and B at level 1 gives +1 and at
                                    ' level 2 gives -1.
                                    Code2 = Asc(Mid(TermNames([Loop], 0), CharIndex, 1)) - 64
                                    Divisor = LevelsPerFactor(Code2) - 1
                                    Remainder = Numerator Mod Divisor
                                    If Exponents(Code2) = LevelsPerFactor(Code2) Then
                                        Sign = -1.0
                                    ElseIf Exponents(Code2) = Remainder + 1 Then
                                        Sign = 1.0
                                    Else
                                        Sign = 0.0
                                    End If
                                    Term *= Sign
                                    Numerator = (Numerator - Remainder) \ Divisor
                                Next
                                Vector(Position) = Term
                            Next
                        End If
                    Next

                    ' The response always lands in column N and is also kept in Observed for the
                    ' between-cell pass.
                    Position = Position + 1
                    Vector(Position) = CDbl(Values(Responses(ResponseIndex).Var.VarNo))
                    Observed(ObsIdx) = Vector(Position)
                    NonZeroTotal = NonZeroTotal + 1

                    For ColumnPos = 1 To N
                        ColumnSums(ColumnPos) = ColumnSums(ColumnPos) + Vector(ColumnPos)
                    Next
                End If
            Next

            ' With no usable observations, the means and cross products stay zero and the rest of
            ' the routine runs on the zeroed matrices.
            If NonZeroTotal > 0 Then
                For ColumnPos = 1 To N
                    ColumnSums(ColumnPos) = ColumnSums(ColumnPos) / NonZeroTotal
                Next

                ' Second pass rebuilds each row the same way as the first, since Vector holds one
                ' row at a time. It adds the products of deviations from the column means into the
                ' lower triangle of Matrix, mapping each (ScanRow, ColumnPos) pair with ScanRow at
                ' or above ColumnPos.
                For ObsIdx = FirstObs To ObsCount
                    If ObsIdx Mod 50 = 0 Then
                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920735) & ObsIdx)
                        ChartHelpers.PollForCancel()
                    End If
                    If Active(ObsIdx) > 0 Then
                        ProcDataHelpers.LoadRowValuesOrBlank(ObsIdx, VarCount, CellValues, Values, Status)
                        For K = 1 To Data.FactorCount
                            Levels2(K) = PatternTables.ComputeGroupStatistic(Values(Variables(K).Var.VarNo), LevelsPerFactor(K), K, Variables(K).Var.DataType, Cells)
                        Next
                        PatternTables.ComputeLinearSumFactors(Data, Levels2, Mapping, Group)
                        PatternTables.ComputeLinearSumWithOffset(Data.FactorCount, Levels2, Polynomial, Target)
                        Active(ObsIdx) = Target

                        For K = 1 To Data.FactorCount
                            If Variables(K).Fixed > -1 Then
                                Exponents(K) = PatternTables.ComputeGroupStatistic(Values(Variables(K).Var.VarNo), LevelsPerFactor(K), K, Variables(K).Var.DataType, Cells)
                            End If
                        Next

                        Position = 0
                        For ColumnPos = 1 To Data.CovariateCount
                            Position = Position + 1
                            Vector(Position) = CDbl(Values(Factors(ColumnPos).Var.VarNo))
                        Next

                        For [Loop] = 1 To Data.TermCount
                            If Included([Loop]) = 1 Then
                                WordLength = Len(TermNames([Loop], 0))
                                ColLevel = TermDF([Loop])
                                For ColumnPos = 1 To ColLevel
                                    Position = Position + 1
                                    Term = 1.0
                                    Numerator = ColumnPos - 1
                                    For CharIndex = 1 To WordLength
                                        Code2 = Asc(Mid(TermNames([Loop], 0), CharIndex, 1)) - 64
                                        Divisor = LevelsPerFactor(Code2) - 1
                                        Remainder = Numerator Mod Divisor
                                        If Exponents(Code2) = LevelsPerFactor(Code2) Then
                                            Sign = -1.0
                                        ElseIf Exponents(Code2) = Remainder + 1 Then
                                            Sign = 1.0
                                        Else
                                            Sign = 0.0
                                        End If
                                        Term *= Sign
                                        Numerator = (Numerator - Remainder) \ Divisor
                                    Next
                                    Vector(Position) = Term
                                Next
                            End If
                        Next

                        Position = Position + 1
                        Vector(Position) = CDbl(Values(Responses(ResponseIndex).Var.VarNo))
                        Observed(ObsIdx) = Vector(Position)

                        ' With N = 3, each row adds to cells (1,1), (2,1), (3,1), (2,2), (3,2) and
                        ' (3,3); cell (3,3) ends up as the centered sum of squares of the
                        ' response.
                        For ColumnPos = 1 To N
                            Scalar = SpecialFunctions.AddValues(Vector(ColumnPos), -ColumnSums(ColumnPos))
                            For ScanRow = ColumnPos To N
                                MatrixPrintHelpers.MapTriangularIndex(ScanRow, ColumnPos, RowIdx, ColIdx)
                                Matrix(RowIdx, ColIdx) = Matrix(RowIdx, ColIdx) + Scalar * SpecialFunctions.AddValues(Vector(ScanRow), -ColumnSums(ScanRow))
                            Next
                        Next
                    End If
                Next
            End If

            ' Matrix is kept unpivoted as the centered cross-product matrix, and pivoting works on
            ' the copy in MatrixB.
            Data.RowsUsed = NonZeroTotal
            LastIndex = N - 1
            MatrixPrintHelpers.CopyRowsThresholded(1, NumRows, 1, NumCols, Matrix, MatrixB, 1)

            ' Pivot the covariate rows first, then the rows of every included term in
            ' design-column order, so Counter always equals the last pivoted row and row numbers
            ' match column positions.
            Counter = 0
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920778))
            ChartHelpers.PollForCancel()
            For Cursor = 1 To Data.CovariateCount
                Counter = Counter + 1
                MatrixRoutines.PivotTableau(Cursor, N, MatrixB, Flags2)
            Next

            For [Loop] = 1 To Data.TermCount
                If Included([Loop]) = 1 Then
                    StartRow2 = Counter + 1
                    Counter = Counter + TermDF([Loop])
                    For RowIndex = StartRow2 To Counter
                        MatrixRoutines.PivotTableau(RowIndex, N, MatrixB, Flags2)
                    Next
                End If
            Next

            ' MatrixC keeps the state after all covariates and included terms are pivoted; ErrorSS
            ' is read from this copy when FixedFactorCount is 1 or less.
            MatrixPrintHelpers.CopyRowsThresholded(1, NumRows, 1, NumCols, MatrixB, MatrixC, 1)
            ReDim TermSS(ErrorTerm)
            ReDim Coefficients(Data.CovariateCount)
            TermSS(IncludedCount) = MatrixB(RowFinal, ColFinal)

            ' Each covariate and then each included term is measured against the full-model state.
            ' From the second step on, MatrixB is restored from MatrixC and Flags2 set to 1; then
            ' only that effect's rows are pivoted again and the absolute change in the response
            ' cell is recorded. Step 1 skips the restore because MatrixB is still the matrix
            ' MatrixC was copied from.
            Counter = 0
            [Step] = 0
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920851))
            ChartHelpers.PollForCancel()
            For Cursor = 1 To Data.CovariateCount
                ChartHelpers.PollForCancel()
                [Step] = [Step] + 1
                If [Step] > 1 Then
                    MatrixPrintHelpers.CopyRowsThresholded(1, NumRows, 1, NumCols, MatrixC, MatrixB, 0)
                    For ColumnPos = 1 To N
                        Flags2(ColumnPos) = 1
                    Next
                End If
                ' Counter moves one row per covariate, so the term loop below continues at row
                ' CovariateCount + 1.
                StartRow2 = Counter + 1
                Counter = StartRow2
                For RowIndex = StartRow2 To Counter
                    MatrixRoutines.PivotTableau(RowIndex, N, MatrixB, Flags2)
                Next
                Coefficients(Cursor) = Math.Abs(MatrixB(RowFinal, ColFinal) - MatrixC(RowFinal, ColFinal))
            Next

            For Cursor = 1 To Data.TermCount
                If Included(Cursor) = 1 Then
                    ChartHelpers.PollForCancel()
                    [Step] = [Step] + 1
                    StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920922) & [Step])
                    ChartHelpers.PollForCancel()
                    If [Step] > 1 Then
                        MatrixPrintHelpers.CopyRowsThresholded(1, NumRows, 1, NumCols, MatrixC, MatrixB, 0)
                        For ColumnPos = 1 To N
                            Flags2(ColumnPos) = 1
                        Next
                    End If
                    ' Rows for this term follow on from the previous included term, StartRow2
                    ' through StartRow2 + TermDF - 1.
                    StartRow2 = Counter + 1
                    Counter = StartRow2 + TermDF(Cursor) - 1
                    For RowIndex = StartRow2 To Counter
                        MatrixRoutines.PivotTableau(RowIndex, N, MatrixB, Flags2)
                    Next
                    TermSS(Cursor) = Math.Abs(MatrixB(RowFinal, ColFinal) - MatrixC(RowFinal, ColFinal))
                    ' Changes below GlobalSettings.ChartScale are treated as zero.
                    If TermSS(Cursor) < GlobalSettings.ChartScale Then
                        TermSS(Cursor) = 0.0
                    End If
                End If
            Next

            ' With more than one fixed factor, each term flagged as used but not included, meaning
            ' the marker terms and, beyond TermCount, the error term, gets its sum of squares by
            ' subtraction instead of by pivoting.
            If FixedFactorCount > 1 Then
                For Cursor = 1 To ErrorTerm
                    If UsedFlags(Cursor) = 1 Then
                        If Included(Cursor) <> 1 Then
                            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(920971) & Cursor)
                            If Cursor <= Data.TermCount Then
                                ChartHelpers.PollForCancel()
                                ' Only the letters before the marker name factors. LevelMax is
                                ' their count and CellProduct the number of cells they form; for
                                ' example, 3 and 4 levels give 12 cells.
                                LevelMax = InStr(TermNames(Cursor, 0), StringTable.ReadString(37525)) - 1
                                ReDim CharCodes(LevelMax)
                                ReDim LevelSizes(LevelMax)
                                CellProduct = 1.0
                                For K = 1 To LevelMax
                                    CharCodes(K) = Asc(Mid(TermNames(Cursor, 0), K, 1)) - 64
                                    CellProduct *= LevelsPerFactor(CharCodes(K))
                                    LevelSizes(K) = LevelsPerFactor(CharCodes(K))
                                Next
                                ReDim CellCounts(CInt(CellProduct))
                                ReDim Stats.ColumnSums(CInt(CellProduct))
                                ReDim Multipliers(Data.FactorCount)
                                ' For k from 2, Multipliers(k) is the product of the level counts
                                ' of the factors before it, and Multipliers(1) is minus their
                                ' total. With level counts 3, 4 and 2 this gives Multipliers(2) =
                                ' 3, Multipliers(3) = 12 and Multipliers(1) = -15. With a single
                                ' letter the loop does not run and Multipliers(1) stays 0.
                                For Pos2 = 2 To LevelMax
                                    Multipliers(Pos2) = 1
                                    For Pos = 1 To Pos2 - 1
                                        Multipliers(Pos2) = Multipliers(Pos2) * LevelSizes(Pos)
                                    Next
                                    Multipliers(1) = Multipliers(1) - Multipliers(Pos2)
                                Next

                                For ObsIdx = FirstObs To ObsCount
                                    If ObsIdx Mod 50 = 0 Then
                                        ChartHelpers.PollForCancel()
                                        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(921018) & ObsIdx)
                                    End If
                                    ' The cell code stored in Active during the coding passes is
                                    ' decoded back into per-factor levels. Only the term's factors
                                    ' are packed into Exponents to find the cell, and counts and
                                    ' response totals accumulate per cell.
                                    If Active(ObsIdx) > 0 Then
                                        ColumnsIdx = Active(ObsIdx)
                                        PatternTables.DecodeMixedRadixValues(ColumnsIdx, Data, LevelsPerFactor, Levels2)
                                        For K = 1 To LevelMax
                                            Exponents(K) = Levels2(CharCodes(K))
                                        Next
                                        PatternTables.ComputeLinearSumWithOffset(LevelMax, Exponents, Multipliers, Target)
                                        CellCounts(Target) = CellCounts(Target) + 1
                                        Stats.ColumnSums(Target) = Stats.ColumnSums(Target) + Observed(ObsIdx)
                                    End If
                                Next

                                ' Degrees of freedom start at the number of nonempty cells minus
                                ' one, and the sum of squares is the count-weighted squared
                                ' deviation of cell means from their grand mean. Example: two
                                ' cells of 2 observations with totals 4 and 8 have means 2 and 4
                                ' and grand mean 3, giving SumSquares = 2 + 2 = 4 with 1 degree of
                                ' freedom.
                                TermDF(Cursor) = -1
                                TotalSum = 0.0
                                NonZeroCount = 0
                                WeightedSum = 0.0
                                For LevelIdx = 1 To CInt(CellProduct)
                                    If CellCounts(LevelIdx) > 0 Then
                                        NonZeroCount = NonZeroCount + CellCounts(LevelIdx)
                                        TotalSum += Stats.ColumnSums(LevelIdx)
                                        TermDF(Cursor) = TermDF(Cursor) + 1
                                    End If
                                Next
                                If NonZeroCount > 0 Then
                                    Mean = TotalSum / NonZeroCount
                                End If
                                SumSquares = 0.0
                                For LevelIdx = 1 To CInt(CellProduct)
                                    If CellCounts(LevelIdx) > 0 Then
                                        SumSquares = SumSquares + CellCounts(LevelIdx) * SpecialFunctions.AddValues(Stats.ColumnSums(LevelIdx) / CellCounts(LevelIdx), -Mean) ^ 2
                                    End If
                                Next
                                TermSS(Cursor) = 0.0
                                If TermDF(Cursor) > 0 Then
                                    TermSS(Cursor) = SumSquares
                                End If
                            Else
                                ' For the error term the starting point is the total centered sum
                                ' of squares of the response.
                                TermSS(Cursor) = Matrix(RowFinal, ColFinal)
                            End If

                            ' Restart from the unpivoted Matrix with Flags2 cleared; Counter
                            ' starts after the covariate rows, which are not pivoted here.
                            ReDim Flags2(N)
                            PreviousValue = Matrix(RowFinal, ColFinal)
                            MatrixPrintHelpers.CopyRowsThresholded(1, NumRows, 1, NumCols, Matrix, MatrixB, 0)
                            Counter = Data.CovariateCount
                            ' Each earlier used term whose letters all appear in this term's name
                            ' is taken out of its sum of squares and degrees of freedom. Included
                            ' ones are pivoted in turn and contribute the drop in the response
                            ' cell since the previous pivot. Marker ones contribute their own
                            ' TermSS, already computed because they come earlier.
                            For [Loop] = 1 To Cursor - 1
                                If UsedFlags([Loop]) > 0 Then
                                    FoundFlag = 1
                                    WordLen = Len(TermNames([Loop], 0))
                                    For ColumnPos = 1 To WordLen
                                        If InStr(TermNames(Cursor, 0), Mid(TermNames([Loop], 0), ColumnPos, 1)) = 0 Then
                                            ' Setting ColumnPos to WordLen ends the letter scan at
                                            ' the first letter not found in the current term's
                                            ' name.
                                            ColumnPos = WordLen
                                            FoundFlag = 0
                                        End If
                                    Next
                                    If FoundFlag = 1 Then
                                        If Included([Loop]) = 1 Then
                                            StartRow2 = Counter + 1
                                            Counter = StartRow2 + TermDF([Loop]) - 1
                                            For RowIndex = StartRow2 To Counter
                                                MatrixRoutines.PivotTableau(RowIndex, N, MatrixB, Flags2)
                                            Next
                                            Difference = PreviousValue - MatrixB(RowFinal, ColFinal)
                                            PreviousValue = MatrixB(RowFinal, ColFinal)
                                            If Difference < GlobalSettings.ChartScale Then
                                                Difference = 0.0
                                            End If
                                        Else
                                            Difference = TermSS([Loop])
                                        End If
                                        TermDF(Cursor) = TermDF(Cursor) - TermDF([Loop])
                                        TermSS(Cursor) = TermSS(Cursor) - Difference
                                        If TermSS(Cursor) < GlobalSettings.ChartScale Then
                                            TermSS(Cursor) = 0.0
                                        End If
                                    Else
                                        ' Unrelated included terms are not pivoted, but Counter
                                        ' still skips their rows so later terms keep their row
                                        ' positions.
                                        Difference = 0.0
                                        If Included([Loop]) = 1 Then
                                            StartRow2 = Counter + 1
                                            Counter = StartRow2 + TermDF([Loop]) - 1
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Subtracting contained terms can push the degrees of freedom below zero;
                        ' they are floored at zero.
                        If TermDF(Cursor) < 0 Then
                            TermDF(Cursor) = 0
                        End If
                    End If
                Next
            End If

            ' Error degrees of freedom start at used rows minus one and lose the degrees of
            ' freedom of every used term, marker terms counted at their reduced value; for
            ' example, 20 rows and terms with 2, 3 and 6 give 8.
            TotalSS = Matrix(RowFinal, ColFinal)
            TermDF(ErrorTerm) = Data.RowsUsed - 1
            For [Loop] = 1 To Data.TermCount
                If UsedFlags([Loop]) > 0 Then
                    TermDF(ErrorTerm) = TermDF(ErrorTerm) - TermDF([Loop])
                End If
            Next
            ChartHelpers.PollForCancel()

            If TermSS(ErrorTerm) < 0.0 Then
                TermSS(ErrorTerm) = 0.0
            End If

            ' Any effect, the error term included, with zero degrees of freedom has its sum of
            ' squares zeroed. A negative count stops the analysis with an error text before
            ' covariates are deducted.
            For [Loop] = 1 To ErrorTerm
                If TermDF([Loop]) = 0 Then
                    TermSS([Loop]) = 0.0
                ElseIf TermDF([Loop]) < 0 Then
                    ErrorMessage = ErrorTexts(67)
                    Return
                End If
            Next

            ' Covariates are deducted last, one degree of freedom each; continuing the example,
            ' one covariate leaves 7.
            TermDF(ErrorTerm) = TermDF(ErrorTerm) - Data.CovariateCount
            Data.ErrorDF = TermDF(ErrorTerm)

            ' ErrorSS comes from the subtraction result when there are several fixed factors,
            ' otherwise from the full-model response cell kept in MatrixC.
            If FixedFactorCount > 1 Then
                ErrorSS = TermSS(ErrorTerm)
            Else
                ErrorSS = MatrixC(RowFinal, ColFinal)
            End If
        End Sub

    End Class

End Namespace
