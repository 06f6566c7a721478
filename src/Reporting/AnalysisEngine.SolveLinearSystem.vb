' Turns the packed triangular matrix MatrixC and the ColumnSums values into an intercept and
' coefficients, and then into an expected value for every group. SolveLinearSystem drives the
' work: it solves for the coefficients, folds the Degrees of marked groups into other groups, and
' calls ExpandCoefficients once per group to rebuild the shared Vector that the coefficients are
' multiplied by. PlotResults reads the Expected and ParamCount values left by SolveLinearSystem,
' so it must run after it. The methods share their state through class-level fields rather than
' parameters.
Namespace Reporting
    Partial Friend NotInheritable Class AnalysisEngine

        Private Sub SolveLinearSystem()
            'This subroutine takes the un-adjusted means in |T| and adjusts
            'them using the covariates.

            Dim adjustedMeans(0 To LastIndex) As Double
            'REAL, LOCAL

            adjustedMeans(0) = ColumnSums(N) 'Start with the unadjusted mean.
            ChartHelpers.PollForCancel()

            ' Back substitution from the last column down to column 1, so every adjustedMeans(j)
            ' with j greater than ColumnPos is already final when column ColumnPos uses it.
            ColumnPos = LastIndex
            Do While ColumnPos >= 1
                If (ColumnPos Mod 10) = 0 Then
                    With Panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(921051) & ColumnPos)
                    End With
                End If
                MatrixPrintHelpers.MapTriangularIndex(ColumnPos, ColumnPos, ColIndex2, PivotDiag)
                adjustedMeans(ColumnPos) = 0.0#
                ' A diagonal at or below GlobalSettings.ChartScale counts as singular. It is set
                ' to zero and that column's value stays 0.
                If MatrixC(ColIndex2, PivotDiag) <= GlobalSettings.ChartScale Then
                    '' Ignore singularities.
                    MatrixC(ColIndex2, PivotDiag) = 0.0#
                Else
                    MatrixPrintHelpers.MapTriangularIndex(N, ColumnPos, PivotRow, PivotCol)
                    ' Column value = (N entry − Σ later value × off-diagonal) / diagonal. For
                    ' example, N entry 6, diagonal 2 and one later value 1 with off-diagonal 4
                    ' give (6 − 4) / 2 = 1.
                    adjustedMeans(ColumnPos) = MatrixC(PivotRow, PivotCol) / MatrixC(ColIndex2, PivotDiag)
                    If ColumnPos <> LastIndex Then
                        NextRow = ColumnPos + 1
                        For CharIndex = NextRow To LastIndex
                            MatrixPrintHelpers.MapTriangularIndex(CharIndex, ColumnPos, SubRow, SubCol)
                            adjustedMeans(ColumnPos) = adjustedMeans(ColumnPos) - adjustedMeans(CharIndex) * MatrixC(SubRow, SubCol) / MatrixC(ColIndex2, PivotDiag)
                        Next
                    End If
                End If
                ColumnPos += -1
            Loop

            ChartHelpers.PollForCancel()

            ' Each coefficient is set to the N entry of MatrixC for its column. The intercept then
            ' becomes ColumnSums(N) minus each coefficient times its ColumnSums value. For
            ' example, 10 − 2 × 3 = 4.
            For ColumnPos = 1 To LastIndex
                MatrixPrintHelpers.MapTriangularIndex(N, ColumnPos, PivotRow, PivotCol)
                adjustedMeans(ColumnPos) = MatrixC(PivotRow, PivotCol)
                adjustedMeans(0) = adjustedMeans(0) - adjustedMeans(ColumnPos) * ColumnSums(ColumnPos)
            Next

            ChartHelpers.PollForCancel()

            StartIndex = 1
            ' Array bounds run from 0 to Combinations, so the group numbers 1..Combinations can
            ' index it directly.
            Dim groupMarks(Combinations) As Integer 'INTEGER, LOCAL

            ' mark the groups that contain the dep variable missing
            ParamCount = Combinations
            For Group = 1 To ParamCount
                If Degrees(Group) > 0 Then
                    groupMarks(Group) = 1
                End If
            Next
            ChartHelpers.PollForCancel()

            ' Progress notes appear for groups 1, 11, 21 and so on, and cancel is polled at the
            ' same points.
            For Group = 1 To ParamCount
                If (Group Mod 10) = 1 Then
                    With Panel
                        StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(921088) & Group)
                    End With
                    ChartHelpers.PollForCancel()
                End If
                ' After this call, Exponents is read as this group's level for each factor letter.
                PatternTables.DecodeMixedRadix(Group, CDbl(Combinations), Data, LevelsPerFactor, Exponents, Variables)
                If groupMarks(Group) = 1 Then
                    ' For a marked group, each included term is reduced to the levels of its own
                    ' letters. The group's Degrees are added to the group found for that pattern,
                    ' unless the target is itself marked.
                    For [Loop] = 1 To Data.StartIndex
                        Word = TermNames([Loop], 0)
                        If Included([Loop]) = 1 Then
                            WordLength = Len(Word)
                            ReDim Levels2(Data.ColumnIndex)
                            For CharPos = 1 To WordLength
                                ' Letters map to factor numbers by their character code: "A" gives
                                ' 1 and "C" gives 3. Levels2 is re-created with zeros, so letters
                                ' not in the term stay at level 0.
                                K = Asc(Mid(Word, CharPos, 1)) - 64
                                'Determine which part of the model each letter represents
                                Levels2(K) = Exponents(K)
                            Next
                            PatternTables.ComputeLinearSumFactors(Data, Levels2, Mapping, Target)
                            If groupMarks(Target) = 0 Then Degrees(Target) = Degrees(Target) + Degrees(Group)
                        End If
                    Next
                End If
                ' Vector is rebuilt for this group before it is used. The expected value is the
                ' intercept plus each nonzero Vector entry times its coefficient.
                ExpandCoefficients()
                Expected(Group) = adjustedMeans(0)
                For RowNo = 1 To LastIndex
                    If Vector(RowNo) <> 0.0# Then Expected(Group) = SpecialFunctions.SafeAdd(Expected(Group), adjustedMeans(RowNo) * Vector(RowNo))
                Next
                'SET TINY NUMBERS TO 0.0
                If Math.Abs(Expected(Group)) <= GlobalSettings.ChartScale Then Expected(Group) = 0.0#
                ' The running plot range grows with every group's expected value.
                If Expected(Group) < PlotBuilder.GrandMin Then PlotBuilder.GrandMin = Expected(Group)
                If Expected(Group) > PlotBuilder.GrandMax Then PlotBuilder.GrandMax = Expected(Group)
            Next
            ChartHelpers.PollForCancel()

            ' With every level reset to zero, the lookup writes the group number for that pattern
            ' into Group.
            ReDim Exponents(Data.ColumnIndex)
            PatternTables.ComputeLinearSumFactors(Data, Exponents, Mapping, Group)
            Expected(0) = adjustedMeans(0)
            ' The overall value uses ColumnSums in place of the design values. The nonzero filter
            ' reads the Vector left by the last group.
            For RowNo = 1 To LastIndex
                If Vector(RowNo) <> 0.0# Then Expected(0) = SpecialFunctions.SafeAdd(Expected(0), adjustedMeans(RowNo) * ColumnSums(RowNo))
            Next
            'SET TINY NUMBERS TO 0.0
            If Math.Abs(Expected(0)) <= GlobalSettings.ChartScale Then Expected(0) = 0.0#
            ChartHelpers.PollForCancel()
            ' Group 0 takes Data.Height as its Degrees.
            Degrees(0) = Data.Height
        End Sub

        Private Sub ExpandCoefficients()
            ' Vector is filled in the same order as adjustedMeans: the Data.RowIndex covariate
            ' columns first, then each included term's TermDF columns. Any change in order breaks
            ' the products at 148.
            Position = 0
            ' The first Data.RowIndex positions hold the covariate ColumnSums values, and these
            ' are the same for every group.
            For ColumnPos = 1 To Data.RowIndex
                Position = Position + 1
                Vector(Position) = ColumnSums(ColumnPos)
            Next
            For [Loop] = 1 To Data.StartIndex
                If Included([Loop]) = 1 Then
                    WordLength = Len(TermNames([Loop], 0))
                    ColLevel = TermDF([Loop])
                    For ColumnPos = 1 To ColLevel
                        Position = Position + 1
                        Term = 1.0#
                        '!!Tricky:  the subtraction expression  Numerator-Remainder  mod Divisor  below is critical
                        'to computing the proper element addresses in Index matricies
                        Numerator = ColumnPos - 1
                        ' ColumnPos − 1 is split into one digit per letter, with base
                        ' LevelsPerFactor − 1 and the first letter as the lowest digit. Take a
                        ' factor with 3 levels: column 1 gives +1 at level 1, −1 at level 3 and 0
                        ' at level 2; column 2 gives +1 at level 2. An interaction column is the
                        ' product of its letters' signs.
                        For CharIndex = 1 To WordLength
                            Code2 = Asc(Mid(TermNames([Loop], 0), CharIndex, 1)) - 64
                            Divisor = LevelsPerFactor(Code2) - 1
                            Remainder = (Numerator Mod Divisor)
                            If Exponents(Code2) = LevelsPerFactor(Code2) Then
                                '(@,@,cell)    Drop the last letter (cell) from the interaction matrix addressing.
                                Sign = -1.0#
                            ElseIf Exponents(Code2) = Remainder + 1 Then
                                Sign = 1.0#
                            Else
                                Sign = 0.0#
                            End If
                            Term = Term * Sign
                            ' Subtracting the remainder before the integer divide leaves the next
                            ' letter's digit in Numerator.
                            Numerator = (Numerator - Remainder) \ Divisor
                        Next
                        Vector(Position) = Term
                    Next
                End If
            Next
        End Sub

        Private Sub PlotResults()
            Dim groupIndex As Integer 'INTEGER, LOCAL
            With Panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(921127))
            End With
            FooterCount = 0
            CaptionCount = 0
            ' Only terms with one or two letters get plotted. Two-letter terms are reached only
            ' when there is more than one factor.
            If Data.ColumnIndex > 1 Then
                ColumnNo = 2
            Else
                ColumnNo = 1
            End If
            ' Allow the graphic displayed to depend on the choice.
            If ShrinkYAxis <> 0 Then
                'Allows the Y-axis to shrink when this is computed.
                BoxPlotInput.YMinMax.Init = 1 'INIT YMIN & YMAX
                ' The extreme starting values ensure the first expected value replaces both
                ' bounds.
                BoxPlotInput.YMinMax.Min = 1.7E+308
                BoxPlotInput.YMinMax.Max = -1.7E+308
                For groupIndex = 1 To ParamCount
                    If Expected(groupIndex) < BoxPlotInput.YMinMax.Min Then BoxPlotInput.YMinMax.Min = Expected(groupIndex)
                    If Expected(groupIndex) > BoxPlotInput.YMinMax.Max Then BoxPlotInput.YMinMax.Max = Expected(groupIndex)
                Next
            End If
            ' Terms are visited in order of length, so all main-effect plots come before the
            ' interaction plots.
            For Pos = 1 To ColumnNo
                For [Loop] = 1 To Data.StartIndex 'Factors.
                    Data.Depth = Len(TermNames([Loop], 0))
                    If Data.Depth = Pos And Included([Loop]) = 1 Then
                        If Pos = 1 Then
                            Height = 1
                            Width = 1
                            MakeMeansPlot()
                        Else
                            ' A two-letter term gets two plots, with Height and Width swapped
                            ' between them.
                            Height = 1
                            Width = 2
                            MakeMeansPlot()
                            Height = 2
                            Width = 1
                            MakeMeansPlot()
                        End If
                    End If
                Next
            Next
        End Sub

    End Class
End Namespace
