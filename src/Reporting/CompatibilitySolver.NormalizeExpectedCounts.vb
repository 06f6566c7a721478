Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver
    Private Sub ProcessNotes()
        Prefix = CurrentModel
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(36) & StringTable.ReadString(50523) & Prefix)
        FittedMarginBound = CellCount
        TermCount = 0
        ListSamples.RemoveAllOccurrences(Prefix, StringTable.ReadString(50523))
        Prefix = UCase(Prefix)
        Solve()
        If Alignment = 1 Then
            _errorMessage = _messages(60) & StringTable.ReadString(50523) & Tag & StringTable.ReadString(50523) & _messages(61)
        ElseIf Alignment = 2 Then
            _errorMessage = _messages(62) & StringTable.ReadString(50523) & TermStrings(Height) & StringTable.ReadString(50523) & _messages(63) & StringTable.ReadString(50523) & TermStrings(_rowIndex)
        End If
        ' Arrays are allocated only after Solve reports no error.
        If Len(_errorMessage) > 0 Then Exit Sub
        TermFactors = New Integer(FactorCount, TermCount) {}
        For _rowIndex = 1 To TermCount
            Digits = Len(TermStrings(_rowIndex))
            If Digits > 0 Then
                For Height = 1 To Digits
                    ' Letters map to variable numbers, with "A" as 1 and "B" as 2. Characters past
                    ' position FactorCount are dropped.
                    Checks = Asc(Mid(TermStrings(_rowIndex), Height, 1)) - 64
                    If Height <= FactorCount Then TermFactors(Height, _rowIndex) = Checks
                Next Height
            End If
        Next _rowIndex

        ObservedMarginBound = TermCount * CellCount + TermCount
        ObservedMargins = New Double(ObservedMarginBound) {}
        FittedMargin = New Double(FittedMarginBound) {}
        PassDeviations = New Double(MaxPasses) {}

        TermOffsets = New Integer(TermCount) {}
        Ids = New Integer(FactorCount) {}
        Flags = New Integer(FactorCount) {}

        FitErrorCode = 0
        PassesUsed = 0

        Call NormalizeExpectedCounts()
        'Compute Pi

        Call ComputeGoodnessOfFit()
        'Compute the X-Squared and G-Squared

        PearsonChiSquares(FitCount) = PearsonChiSquare 'CS
        LRChiSquares(FitCount) = LikelihoodRatioChiSquare 'G
        If Prefix > StringTable.ReadString(50523) Then
            FitModels(FitCount) = Prefix
        Else
            FitModels(FitCount) = _messages(54)
        End If
        FitDF(FitCount) = TermDF(ErrorTerm)


    End Sub

    Private Sub ComputeGoodnessOfFit()


        '   Computes the X-Squared and the G-Squared.

        LikelihoodRatioChiSquare = 0
        PearsonChiSquare = 0

        For _rowIndex = 1 To CellCount
            ' PearsonChiSquare is the Pearson X-squared sum of (observed - expected)^2 / expected, and LikelihoodRatioChiSquare
            ' is the G-squared sum of observed * ln(observed / expected), doubled below.
            PearsonChiSquare = PearsonChiSquare + (ObservedCells(_rowIndex) - FittedCells(_rowIndex)) ^ 2.0# / FittedCells(_rowIndex)
            LikelihoodRatioChiSquare = LikelihoodRatioChiSquare + ObservedCells(_rowIndex) * Math.Log(ObservedCells(_rowIndex) / FittedCells(_rowIndex))
        Next _rowIndex

        LikelihoodRatioChiSquare = LikelihoodRatioChiSquare * 2.0#

    End Sub

    Private Sub NormalizeExpectedCounts()


        ' Compute the solutions for Newton-Raphson iterations
        ' to maximize log likelihood function.

        If FactorCount <= 0 Then
            FitErrorCode = 4
            Exit Sub
        End If

        If MaxPasses <= 0 Then
            FitErrorCode = 4
            Exit Sub
        End If

        ChartHelpers.PollForCancel()


        ' Compute Sum of the products of levels
        LevelProduct = 1
        For Height = 1 To FactorCount
            If FactorLevels(Height) <= 0 Then
                FitErrorCode = 4
                Exit Sub
            Else
                ' LevelProduct is the full cell count. FactorLevels 2, 3 and 4 give 24 cells, which must not
                ' exceed CellCount.
                LevelProduct = LevelProduct * FactorLevels(Height)
            End If
        Next Height


        If LevelProduct > CellCount Then
            FitErrorCode = 2
            Exit Sub
        End If


        Shear = 0
        FittedTotal = 0


        ' Adjust the Lambda Vector Ted
        ' Get Sum of the Lambdas and Sum of Ted
        For _rowIndex = 1 To LevelProduct
            If ObservedCells(_rowIndex) < 0.0# Or FittedCells(_rowIndex) < 0.0# Then
                FitErrorCode = 4
                Exit Sub
            End If
            Shear = Shear + ObservedCells(_rowIndex)
            FittedTotal = FittedTotal + FittedCells(_rowIndex)
        Next _rowIndex

        If FittedTotal = 0.0# Then
            FitErrorCode = 4
            Exit Sub
        End If


        ' The ratio of the totals rescales every FittedCells entry so that its sum matches ObservedCells. A
        ' ObservedCells total of 100 over a FittedCells total of 50 doubles each entry.
        Shear = Shear / FittedTotal

        For _rowIndex = 1 To LevelProduct
            FittedCells(_rowIndex) = Shear * FittedCells(_rowIndex)
        Next _rowIndex

        ' Put combination of variable choices in STAR
        If TermCount <= 0 Or TermFactors(1, 1) = 0 Then Exit Sub
        NextTermOffset = 1
        For _rowIndex = 1 To TermCount
            If TermFactors(1, _rowIndex) = 0 Then
                Exit For
            End If


            ' Load configuration of levels in VECY
            LevelProduct = 1


            ' Check cell numbers
            For Height = 1 To FactorCount
                Flags(Height) = 0
            Next Height

            For Height = 1 To FactorCount
                Checks = TermFactors(Height, _rowIndex)
                If Checks = 0 Then
                    Exit For
                End If

                If Checks < 0 Or Checks > FactorCount Then
                    FitErrorCode = 1
                    Exit Sub
                End If
                ' A variable may appear only once in a term. Flags is cleared for every term, so
                ' repeats across terms are allowed.
                If Flags(Checks) <> 0 Then
                    FitErrorCode = 1
                    Exit Sub
                End If
                Flags(Checks) = -1
                LevelProduct = LevelProduct * FactorLevels(Checks)
            Next Height
            If LevelProduct > FittedMarginBound Then
                FitErrorCode = 2
                Exit Sub
            End If

            ' TermOffsets holds each term's 1-based start offset in ObservedMargins. With level products of
            ' 6 and then 4, the terms start at 1 and 7, and NextTermOffset ends at 11.
            TermOffsets(_rowIndex) = NextTermOffset
            NextTermOffset = NextTermOffset + LevelProduct
        Next _rowIndex

        'Put combinations of design variables in VARS
        Span = _rowIndex - 1
        ' Span is the number of terms read: Exit For leaves _rowIndex on the first empty column,
        ' and a full loop leaves it at TermCount + 1.
        If NextTermOffset > ObservedMarginBound + 1 Then
            FitErrorCode = 2
            Exit Sub
        End If

        For _rowIndex = 1 To Span
            For Height = 1 To FactorCount
                Ids(Height) = TermFactors(Height, _rowIndex)
            Next Height
            AccumulateTerms(FactorCount, ObservedCells, ObservedMargins, TermOffsets(_rowIndex), CellCount, ObservedMarginBound, FactorLevels, Ids)
        Next _rowIndex

        ChartHelpers.PollForCancel()

        For Checks = 1 To MaxPasses
            MaxDeviation = 0
            For _rowIndex = 1 To Span
                For Height = 1 To FactorCount
                    Ids(Height) = TermFactors(Height, _rowIndex)
                Next Height
                AccumulateTerms(FactorCount, FittedCells, FittedMargin, 1, CellCount, FittedMarginBound, FactorLevels, Ids)
                ComputeCorrectionTerms(FactorCount, FittedCells, FittedMargin, ObservedMargins, TermOffsets(_rowIndex), CellCount, FittedMarginBound, ObservedMarginBound, FactorLevels, Ids, MaxDeviation)
            Next _rowIndex
            PassDeviations(Checks) = MaxDeviation
            ' Iteration stops at the first pass whose accumulated MaxDeviation falls below ConvergenceLimit, and
            ' PassesUsed records that pass number.
            If MaxDeviation < ConvergenceLimit Then
                PassesUsed = Checks
                Exit Sub
            End If

        Next Checks
        ' Running out of passes is reported with FitErrorCode 3 only when more than one pass was allowed.
        If MaxPasses <= 1 Then
            PassesUsed = 1
        Else
            FitErrorCode = 3
            PassesUsed = MaxPasses
        End If
    End Sub


    Private Sub InitializeTableState()

        'Compute tables of AC, UH, CS and PC.

        Beam = 1
        ' [Step] is capped at 4, so Mode peaks at 9 (five fitted models plus four differences) and
        ' stays within the arrays sized 10.
        If FactorCount <= 4 Then
            [Step] = FactorCount
        Else
            [Step] = 4
        End If
        FitCount = 0
        Mode = 0

        ReDim Names(10)
        ReDim Heights(10)
        ReDim Moments(10)
        ReDim Indices(10)

        For Repeat = 0 To [Step]
            CurrentModel = Chr(Repeat + 48) & _messages(52)
            If Repeat = 0 Then
                CurrentModel = StringTable.ReadString(50523)
                BuildDesign()

                If Len(_errorMessage) > 0 Then Exit Sub
                BuildSegmentTable()
            Else
                ComputeDistribution()
                If Len(_errorMessage) > 0 Then Exit Sub
            End If

            Mode = Mode + 1
            ProcessNotes()

            If Len(_errorMessage) > 0 Then Exit Sub
            Heights(Mode) = LRChiSquares(0)
            Moments(Mode) = PearsonChiSquares(0)
            Indices(Mode) = FitDF(0)
            Names(Mode) = Chr(Repeat + 49) & _messages(64)
        Next Repeat

        For Repeat = 1 To [Step]
            Mode = Mode + 1
            ' Each difference row compares model Repeat with the next higher-order model.
            Heights(Mode) = Heights(Repeat) - Heights(Repeat + 1)
            Moments(Mode) = Moments(Repeat) - Moments(Repeat + 1)
            Indices(Mode) = Indices(Repeat) - Indices(Repeat + 1)
            Names(Mode) = Chr(Repeat + 48) & _messages(65)
        Next Repeat

        Index = 1

    End Sub
End Class
End Namespace
