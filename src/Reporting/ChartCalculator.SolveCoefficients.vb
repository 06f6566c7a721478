' Solves a triangular system held in Matrix by back substitution to get coefficients in Column2,
' then computes a value into Solution for each combination numbered 1 to BaseLimit. For each
' combination, DecodeMixedRadix is given the combination number with the per-letter arrays,
' BuildMatrix turns ColorIndices into the coded row _weights, and the coefficients are combined
' with that row. Both procedures share class-level state, including loop variables such as
' Brightness and RelationIndex, so BuildMatrix must run only after ColorIndices is set for the
' current combination. Progress lines go to the notes box, and PollForCancel is checked between
' phases.
Namespace Reporting
    Partial Friend NotInheritable Class ChartCalculator

#Region "procedures"

        Private Sub SolveCoefficients()
            ReDim Column2(CoefficientCount)
            ' Column2(0) holds the constant term; it starts from the Exponents entry at
            ' _sampleSize and is reduced by each coefficient's term in the second pass below.
            Column2(0) = Exponents(_sampleSize)

            ChartHelpers.PollForCancel()

            'Back substitute.
            For Brightness = CoefficientCount To 1 Step -1
                ' Back substitution runs from the last coefficient down, so every Column2 entry
                ' above Brightness is final before it is subtracted; a progress line is written
                ' for every tenth coefficient.
                If (Brightness Mod 10 = 0) Then
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(921051) & CStr(Brightness))
                End If
                ' MapTriangularIndex turns a (row, column) pair into the record and position where
                ' Matrix stores that cell; here it finds the diagonal pivot.
                MatrixPrintHelpers.MapTriangularIndex(Brightness, Brightness, PivotRecord, PivotPosition)
                Column2(Brightness) = 0.0#
                ' A pivot at or below GlobalSettings.ChartScale is treated as zero: the cell is
                ' cleared and the coefficient stays 0 rather than dividing by a near-zero value.
                If (Matrix(PivotRecord, PivotPosition) <= GlobalSettings.ChartScale) Then
                    Matrix(PivotRecord, PivotPosition) = 0.0#
                Else
                    MatrixPrintHelpers.MapTriangularIndex(_sampleSize, Brightness, RhsRecord, RhsPosition)
                    ' Each later term is divided by the pivot separately; with pivot 2, right-hand
                    ' side 6 and one later term 1·4, the result is 6/2 − 4/2 = 1.
                    Column2(Brightness) = Matrix(RhsRecord, RhsPosition) / Matrix(PivotRecord, PivotPosition)
                    If (Brightness <> CoefficientCount) Then
                        NextCoefficient = Brightness + 1
                        For InnerIndex = NextCoefficient To CoefficientCount
                            MatrixPrintHelpers.MapTriangularIndex(InnerIndex, Brightness, CellRecord, CellPosition)
                            Column2(Brightness) = Column2(Brightness) - Column2(InnerIndex) * Matrix(CellRecord, CellPosition) / Matrix(PivotRecord, PivotPosition)
                        Next InnerIndex
                    End If
                End If
            Next Brightness

            ChartHelpers.PollForCancel()

            For Brightness = 1 To CoefficientCount
                MatrixPrintHelpers.MapTriangularIndex(_sampleSize, Brightness, RhsRecord, RhsPosition)
                ' This pass takes each coefficient from the row _sampleSize cell of its column and
                ' subtracts its product with the matching Exponents entry from Column2(0).
                Column2(Brightness) = Matrix(RhsRecord, RhsPosition)
                Column2(0) = Column2(0) - Column2(Brightness) * Exponents(Brightness)
            Next Brightness

            ChartHelpers.PollForCancel()

            Opacity = 1

            ' Marks records which combinations had a positive count before the loop below adds
            ' counts into other Codes entries, so those additions never make a section marked.
            ReDim Marks(BaseLimit)
            Index = BaseLimit
            For Axis = 1 To Index
                If (Codes(Axis) > 0) Then Marks(Axis) = 1
            Next Axis

            ChartHelpers.PollForCancel()

            For Axis = 1 To Index
                ' Progress and the cancel poll fire at combinations 1, 11, 21 and so on.
                If (Axis Mod 10 = 1) Then
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(921088) & CStr(Axis))
                    ChartHelpers.PollForCancel()
                End If
                PatternTables.DecodeMixedRadix(Axis, CDbl(BaseLimit), AxisSetup, FactorBase, ColorIndices, FactorKinds)

                If (Marks(Axis) = 1) Then
                    For RelationIndex = 1 To AxisSetup.StartIndex
                        CurrentTerm = TermNames(RelationIndex, 0)
                        If (_includeFlags(RelationIndex) = 1) Then
                            Cursor = Len(CurrentTerm)
                            ReDim ExponentRow(AxisSetup.ColumnIndex)
                            For CharIndex = 1 To Cursor
                                ' Term names are letter strings: Asc("A") is 65, so A is factor 1,
                                ' B is 2. For term "AC" with levels 2 and 1, ExponentRow gets 2 at
                                ' index 1, 1 at index 3 and 0 elsewhere.
                                Cell = Asc(Mid(CurrentTerm, CharIndex, 1)) - 64
                                ExponentRow(Cell) = ColorIndices(Cell)
                            Next CharIndex
                            PatternTables.ComputeLinearSumFactors(AxisSetup, ExponentRow, Rank, Section)
                            ' A marked combination's count is added to the Section its term levels
                            ' map to, unless that Section was itself marked.
                            If (Marks(Section) = 0) Then
                                Codes(Section) = Codes(Section) + Codes(Axis)
                            End If
                        End If
                    Next RelationIndex
                End If

                ' The value is Column2(0) plus each coefficient times its weight, skipping zero
                ' weights; a result within ChartScale of zero is set to 0.
                BuildMatrix()
                Solution(Axis) = Column2(0)
                For Category = 1 To CoefficientCount
                    If (_weights(Category) <> 0.0#) Then
                        Solution(Axis) = SpecialFunctions.PreciseSum(Solution(Axis), Column2(Category) * _weights(Category))
                    End If
                Next Category
                If (Math.Abs(Solution(Axis)) <= GlobalSettings.ChartScale) Then
                    Solution(Axis) = 0.0#
                End If
            Next Axis

            ChartHelpers.PollForCancel()

            ReDim ColorIndices(AxisSetup.ColumnIndex)
            ' With ColorIndices all zero, the result index is written into Axis, replacing the
            ' loop variable; Solution(0) then uses Exponents, but only for categories whose weight
            ' from the last BuildMatrix call is nonzero.
            PatternTables.ComputeLinearSumFactors(AxisSetup, ColorIndices, Rank, Axis)
            Solution(0) = Column2(0)
            For Category = 1 To CoefficientCount
                If (_weights(Category) <> 0.0#) Then
                    Solution(0) = SpecialFunctions.PreciseSum(Solution(0), Column2(Category) * Exponents(Category))
                End If
            Next Category
            If (Math.Abs(Solution(0)) <= GlobalSettings.ChartScale) Then
                Solution(0) = 0.0#
            End If

            ChartHelpers.PollForCancel()

            Codes(0) = AxisSetup.Height
        End Sub

        Private Sub BuildMatrix()
            Gap = 0
            For RelationIndex = 1 To AxisSetup.StartIndex
                If (_includeFlags(RelationIndex) = 1) Then
                    Cursor = Len(TermNames(RelationIndex, 0))
                    Phase = TermDF(RelationIndex)
                    For Brightness = 1 To Phase
                        ' Gap counts across all included relations, so _weights needs room for the
                        ' sum of their TermDF.
                        Gap = Gap + 1
                        Product = 1.0#
                        ' Brightness − 1 is read as a mixed-radix number with base FactorBase − 1
                        ' for each letter, first letter least significant; each digit picks which
                        ' level of that letter scores 1 in this column.
                        Brush = Brightness - 1
                        For InnerIndex = 1 To Cursor
                            LetterIndex = Asc(Mid(TermNames(RelationIndex, 0), InnerIndex, 1)) - 64
                            Marker = FactorBase(LetterIndex) - 1
                            Residue = Brush Mod Marker
                            ' The last level scores −1, the level matching the digit scores 1, any
                            ' other 0; with 3 levels, column 1 gives levels 1, 2, 3 the values 1,
                            ' 0, −1, and the column weight is the product over the term's letters.
                            If (ColorIndices(LetterIndex) = FactorBase(LetterIndex)) Then
                                Intercept = -1.0#
                            ElseIf (ColorIndices(LetterIndex) = Residue + 1) Then
                                Intercept = 1.0#
                            Else
                                Intercept = 0.0#
                            End If
                            Product = Product * Intercept
                            Brush = (Brush - Residue) \ Marker
                        Next InnerIndex
                        _weights(Gap) = Product
                    Next Brightness
                End If
            Next RelationIndex
        End Sub

#End Region
    End Class
End Namespace
