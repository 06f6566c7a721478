' Builds an effect-coded design from the selected model terms, sums centered cross products over
' the usable rows, and derives a sum of squares and degrees of freedom for each term, along with
' per-layer cell totals for the chart. ComputeCurves makes two passes over rows
' FirstObs..ObsCount: the first counts rows, fills the layer cubes and gathers column means, and
' the second rebuilds each design row and adds its centered cross products to Matrix2. Term sums
' of squares come from pivoting blocks of columns in copies of that matrix with
' MatrixRoutines.PivotTableau and reading the response's diagonal cell at (Dash, Hatch). When
' FixedFactorCount exceeds 1, terms dropped for holding the marker string get cell-mean figures
' instead, as does the total index, net of the terms they contain. Results stay in shared fields
' such as TermSS, TermDF, AxisSetup and SourceRange, and a failure stops early with _errorMessage
' set.
Namespace Reporting
    Partial Friend NotInheritable Class ChartCalculator

        Private Sub ComputeCurves()
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(920637))
            _selectedTotal = 0
            ' _wasIncluded keeps the include flags as they were on entry, because the loop below
            ' clears flags for marked terms and the later nested-term pass needs to know which
            ' terms were asked for.
            ReDim _wasIncluded(AxisSetup.TotalTermIndex)
            For RelationIndex = 1 To AxisSetup.TermCount
                _wasIncluded(RelationIndex) = _includeFlags(RelationIndex)
                If _includeFlags(RelationIndex) = 1 Then
                    ' A selected term whose name contains this marker string gets no design
                    ' columns, so its degrees of freedom are left out of _selectedTotal.
                    If InStr(TermNames(RelationIndex, 0), StringTable.ReadString(37525)) > 0 Then
                        _includeFlags(RelationIndex) = 0
                    Else
                        _selectedTotal = _selectedTotal + TermDF(RelationIndex)
                    End If
                End If
            Next
            ChartHelpers.PollForCancel()
            ' The total index is excluded from the design but marked as originally included, so
            ' the nested-term pass below also reaches it and computes its remainder there.
            _includeFlags(AxisSetup.TotalTermIndex) = 0
            _wasIncluded(AxisSetup.TotalTermIndex) = 1
            ' One column per counted degree of freedom plus one for the response. For example,
            ' selected terms with 1, 2 and 2 degrees of freedom give _sampleSize = 6.
            _sampleSize = 1 + _selectedTotal
            CollectSelectedSegments()
            ChartHelpers.PollForCancel()
            ReDim _weights(_sampleSize)
            ' Matrices below are sized by _sampleSize in both dimensions, so a design wider than
            ' 2000 columns ends the run with an error message.
            If _sampleSize > 2000 Then
                _errorMessage = Aliases(66)
                Exit Sub
            End If
            ' Dash and Hatch locate the diagonal cell for the last column, which holds the
            ' response, and Strike and Underline give the storage bounds used to size the three
            ' square work matrices.
            MatrixPrintHelpers.MapTriangularIndex(_sampleSize, _sampleSize, Dash, Hatch)
            MatrixPrintHelpers.MapTriangularIndexSafe(_sampleSize, _sampleSize, Strike, Underline)
            ReDim Exponents(_sampleSize)
            ReDim Percentiles(_sampleSize)
            ReDim Matrix2(Strike, Underline)
            ReDim CovarianceMatrix(Strike, Underline)
            ReDim Matrix(Strike, Underline)
            AxisSetup.CurrentLayerFactor = AxisSetup.LayerFactor
            AxisSetup.LayerCount = FactorBase(AxisSetup.CurrentLayerFactor)
            ' Leading factors are the ones before the layer factor. The count is clamped at zero
            ' so the Lengths arrays and the product loop below stay valid when the layer factor is
            ' the first factor.
            AxisSetup.LeadingFactorCount = AxisSetup.LayerFactor - 1
            If AxisSetup.LeadingFactorCount < 0 Then
                AxisSetup.LeadingFactorCount = 0
            End If
            ' Example: levels {2, 3, 4, 5} with layer factor 2 give LayerCount 3, one leading
            ' factor with LeadingCellCount 2, and two trailing factors with TrailingCellCount 4 ×
            ' 5 = 20.
            AxisSetup.TrailingFactorCount = AxisSetup.FactorCount - AxisSetup.CurrentLayerFactor
            AxisSetup.LeadingCellCount = 1
            For Brightness = 1 To AxisSetup.LeadingFactorCount
                AxisSetup.LeadingCellCount = AxisSetup.LeadingCellCount * FactorBase(Brightness)
            Next
            AxisSetup.TrailingCellCount = 1
            For Brightness = 1 To AxisSetup.TrailingFactorCount
                AxisSetup.TrailingCellCount = AxisSetup.TrailingCellCount * FactorBase(Brightness + AxisSetup.CurrentLayerFactor)
            Next
            ' Buckets holds the level counts of up to three trailing factors. A missing trailing
            ' factor gets a size of 1, so its cube index stays fixed at 1.
            ReDim Buckets(3)
            For Brightness = 1 To 3
                If Brightness <= AxisSetup.TrailingFactorCount Then
                    Buckets(Brightness) = FactorBase(Brightness + AxisSetup.CurrentLayerFactor)
                Else
                    Buckets(Brightness) = 1
                End If
            Next
            ' Items has one entry per level of the layer factor, each with a cube of response sums
            ' and a matching cube of counts.
            ReDim Items(AxisSetup.LayerCount)
            For Italic = 1 To AxisSetup.LayerCount
                With Items(Italic)
                    ReDim .Cube(Buckets(1), Buckets(2), Buckets(3))
                    ReDim .CountCube(Buckets(1), Buckets(2), Buckets(3))
                    ReDim .Lengths(AxisSetup.LeadingFactorCount)
                    For Bold = 1 To Buckets(1)
                        For Glow = 1 To Buckets(2)
                            For Shadow = 1 To Buckets(3)
                                ' This very large negative value marks a cube cell that has no
                                ' observation yet. The accumulation step below tests for it to
                                ' tell the first value from later ones.
                                .Cube(Bold, Glow, Shadow) = -1.7E+308
                            Next
                        Next
                    Next
                End With
            Next
            ' Outline counts the rows used. Bold, Glow and Shadow default to 1, so a cube
            ' dimension with no trailing factor is always addressed at 1.
            Outline = 0
            Fill = 0
            Border = 1
            Bold = 1
            Glow = 1
            Shadow = 1
            ' First pass: for each row with a positive count, find its factor levels, record its
            ' layer and cell, build its design row, and add that row to the column sums in
            ' Exponents.
            For Italic = FirstObs To ObsCount
                If Italic Mod 50 = 0 Then
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(920710) & Italic)
                    ChartHelpers.PollForCancel()
                End If
                If Counts(Italic) > 0 Then
                    ProcDataHelpers.LoadRowValuesOrBlank(Italic, Column, Values, Tokens, Row)
                    For Cell = 1 To AxisSetup.FactorCount
                        ExponentRow(Cell) = PatternTables.ComputeGroupStatistic(Tokens(FactorKinds(Cell).Var.VarNo), FactorBase(Cell), Cell, FactorKinds(Cell).Var.DataType, MatrixValues)
                    Next
                    Outline = Outline + 1
                    PatternTables.ComputeLinearSumFactors(AxisSetup, ExponentRow, Rank, Axis)
                    PatternTables.ComputeLinearSumWithOffset(AxisSetup.FactorCount, ExponentRow, Totals, Section)
                    ' Counts(Italic) is overwritten with the row's cell code from
                    ' ComputeLinearSumWithOffset. The nested-term pass later decodes this value
                    ' back into factor levels, so it has to be set here before that pass runs.
                    Counts(Italic) = Section
                    Codes(Axis) = Codes(Axis) + 1
                    Layer = 0
                    Fill = 0
                    InnerIndex = 1
                    ' The row's level of the layer factor picks the Items entry that receives its
                    ' lengths, slice number and cube value.
                    Bin = ExponentRow(AxisSetup.CurrentLayerFactor)
                    ' Leading factors are folded into a mixed-radix slice number. The first level
                    ' is used as it is, and each later one adds (level − 1) × the product of
                    ' earlier level counts. For example, counts 2 and 3 with levels 2 and 3 give 2
                    ' + 2 × 2 = 6.
                    For Cell = 1 To AxisSetup.FactorCount
                        If Cell < AxisSetup.CurrentLayerFactor Then
                            Items(Bin).Lengths(Cell) = ExponentRow(Cell)
                        ElseIf Cell = AxisSetup.CurrentLayerFactor Then
                            Items(Bin).NumLayers = ExponentRow(Cell)
                        End If
                        If Cell < AxisSetup.LayerFactor Then
                            If Cell > 1 Then
                                Layer = Layer + (ExponentRow(Cell) - 1) * InnerIndex
                            Else
                                Layer = ExponentRow(Cell)
                            End If
                            InnerIndex = InnerIndex * FactorBase(Cell)
                        ElseIf Cell > AxisSetup.CurrentLayerFactor Then
                            ' Fill counts trailing factors in order. The first sets the Bold cube
                            ' index, the second sets Glow, and later ones set Shadow.
                            Fill = Fill + 1
                            Select Case Fill
                                Case 1
                                    Bold = ExponentRow(Cell)
                                Case 2
                                    Glow = ExponentRow(Cell)
                                Case Else
                                    Shadow = ExponentRow(Cell)
                            End Select
                        End If
                        If FactorKinds(Cell).Fixed > -1 Then
                            ColorIndices(Cell) = PatternTables.ComputeGroupStatistic(Tokens(FactorKinds(Cell).Var.VarNo), FactorBase(Cell), Cell, FactorKinds(Cell).Var.DataType, MatrixValues)
                        End If
                    Next
                    ' With no leading factors Layer stays 0, so the slice number falls back to 1.
                    If Layer > 0 Then
                        Items(Bin).NumSlices = Layer
                    Else
                        Items(Bin).NumSlices = 1
                    End If
                    ' Builds the design row. Gap is the running column number, and each included
                    ' term takes TermDF columns in term order, so column blocks match the
                    ' Width..Height ranges pivoted later.
                    Gap = 0
                    For RelationIndex = 1 To AxisSetup.TermCount
                        If _includeFlags(RelationIndex) = 1 Then
                            Cursor = Len(TermNames(RelationIndex, 0))
                            Phase = TermDF(RelationIndex)
                            For Brightness = 1 To Phase
                                Gap = Gap + 1
                                Product = 1
                                Brush = Brightness - 1
                                For InnerIndex = 1 To Cursor
                                    ' Term names spell their factors as capital letters, with 'A'
                                    ' mapping to factor 1 and 'B' to factor 2. Column index
                                    ' Brightness − 1 is split into mixed-radix digits with base
                                    ' (levels − 1) per factor, so a factor with a single level
                                    ' would make Marker a zero divisor.
                                    LetterIndex = Asc(Mid(TermNames(RelationIndex, 0), InnerIndex, 1)) - 64
                                    Marker = FactorBase(LetterIndex) - 1
                                    Residue = Brush Mod Marker
                                    ' Effect coding: the last level scores −1, the level matching
                                    ' this column's digit scores +1, and any other level scores 0.
                                    ' The product over the term's factors gives the interaction
                                    ' column. Example: for term "AB" with A at 3 levels, column 2
                                    ' has digit 1 for A, so A level 2 gives +1, level 3 gives −1
                                    ' and level 1 gives 0.
                                    If ColorIndices(LetterIndex) = FactorBase(LetterIndex) Then
                                        Intercept = -1
                                    ElseIf ColorIndices(LetterIndex) = Residue + 1 Then
                                        Intercept = 1
                                    Else
                                        Intercept = 0
                                    End If
                                    Product *= Intercept
                                    Brush = (Brush - Residue) \ Marker
                                Next
                                _weights(Gap) = Product
                            Next
                        End If
                    Next
                    ' With the flags and degrees of freedom as set at the start, the term columns
                    ' fill positions 1.._selectedTotal, so the response value goes in the last
                    ' slot, _sampleSize. LowerBounds keeps it per row for the cell-mean pass.
                    Gap = Gap + 1
                    _weights(Gap) = CDbl(Tokens(Factors(ResponseIndex).Var.VarNo))
                    LowerBounds(Italic) = _weights(Gap)
                    With Items(Bin)
                        ' The first value for a cube cell replaces the sentinel, and later values
                        ' add to the sum and count, so sum ÷ count gives the cell mean.
                        If .Cube(Bold, Glow, Shadow) = -1.7E+308 Then
                            .Cube(Bold, Glow, Shadow) = LowerBounds(Italic)
                            .CountCube(Bold, Glow, Shadow) = 1
                        Else
                            .Cube(Bold, Glow, Shadow) = .Cube(Bold, Glow, Shadow) + LowerBounds(Italic)
                            .CountCube(Bold, Glow, Shadow) = .CountCube(Bold, Glow, Shadow) + 1
                        End If
                    End With
                    For Brightness = 1 To _sampleSize
                        Exponents(Brightness) = Exponents(Brightness) + _weights(Brightness)
                    Next
                End If
            Next
            If Outline = 0 Then
                _errorMessage = StringTable.ReadString(875782)
                Exit Sub
            End If
            ' Column sums become column means over the Outline rows used. The check above keeps
            ' this division away from zero.
            For Brightness = 1 To _sampleSize
                Exponents(Brightness) = Exponents(Brightness) / Outline
            Next
            ' Second pass: the design row is rebuilt row by row because _weights holds only one
            ' row. Its deviations from the column means are multiplied pairwise into the lower
            ' triangle of Matrix2.
            For Italic = FirstObs To ObsCount
                If Italic Mod 50 = 0 Then
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(920735) & Italic)
                    ChartHelpers.PollForCancel()
                End If
                If Counts(Italic) > 0 Then
                    ProcDataHelpers.LoadRowValuesOrBlank(Italic, Column, Values, Tokens, Row)
                    For Cell = 1 To AxisSetup.FactorCount
                        ExponentRow(Cell) = PatternTables.ComputeGroupStatistic(Tokens(FactorKinds(Cell).Var.VarNo), FactorBase(Cell), Cell, FactorKinds(Cell).Var.DataType, MatrixValues)
                    Next
                    PatternTables.ComputeLinearSumFactors(AxisSetup, ExponentRow, Rank, Axis)
                    PatternTables.ComputeLinearSumWithOffset(AxisSetup.FactorCount, ExponentRow, Totals, Section)
                    Counts(Italic) = Section
                    For Cell = 1 To AxisSetup.FactorCount
                        If FactorKinds(Cell).Fixed > -1 Then
                            ColorIndices(Cell) = PatternTables.ComputeGroupStatistic(Tokens(FactorKinds(Cell).Var.VarNo), FactorBase(Cell), Cell, FactorKinds(Cell).Var.DataType, MatrixValues)
                        End If
                    Next
                    Gap = 0
                    For RelationIndex = 1 To AxisSetup.TermCount
                        If _includeFlags(RelationIndex) = 1 Then
                            Cursor = Len(TermNames(RelationIndex, 0))
                            Phase = TermDF(RelationIndex)
                            For Brightness = 1 To Phase
                                Gap = Gap + 1
                                Product = 1
                                Brush = Brightness - 1
                                For InnerIndex = 1 To Cursor
                                    LetterIndex = Asc(Mid(TermNames(RelationIndex, 0), InnerIndex, 1)) - 64
                                    Marker = FactorBase(LetterIndex) - 1
                                    Residue = Brush Mod Marker
                                    If ColorIndices(LetterIndex) = FactorBase(LetterIndex) Then
                                        Intercept = -1
                                    ElseIf ColorIndices(LetterIndex) = Residue + 1 Then
                                        Intercept = 1
                                    Else
                                        Intercept = 0
                                    End If
                                    Product *= Intercept
                                    Brush = (Brush - Residue) \ Marker
                                Next
                                _weights(Gap) = Product
                            Next
                        End If
                    Next
                    Gap = Gap + 1
                    _weights(Gap) = CDbl(Tokens(Factors(ResponseIndex).Var.VarNo))
                    LowerBounds(Italic) = _weights(Gap)
                    For Brightness = 1 To _sampleSize
                        Slope = SpecialFunctions.SafeAdd(_weights(Brightness), -Exponents(Brightness))
                        For Kind = Brightness To _sampleSize
                            MatrixPrintHelpers.MapTriangularIndex(Kind, Brightness, Version, Priority)
                            ' Only pairs with Kind ≥ Brightness are added, so each unordered pair
                            ' of columns goes into one triangular slot via MapTriangularIndex.
                            Matrix2(Version, Priority) += Slope * SpecialFunctions.SafeAdd(_weights(Kind), -Exponents(Kind))
                        Next
                    Next
                End If
            Next
            AxisSetup.RowsUsed = Outline
            ' Coefficient count is the number of design columns, excluding the response column.
            CoefficientCount = _sampleSize - 1
            MatrixPrintHelpers.CopyRowsThresholded(1, Strike, 1, Underline, Matrix2, CovarianceMatrix, 1)
            Height = 0
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(920778))
            ChartHelpers.PollForCancel()
            ' Pivots every design column of every included term on the working copy. The response
            ' diagonal left afterwards, with all terms in the model, is stored in
            ' TermSS(IncludedCount) below.
            For RelationIndex = 1 To AxisSetup.TermCount
                If _includeFlags(RelationIndex) = 1 Then
                    Width = Height + 1
                    Height = Height + TermDF(RelationIndex)
                    For Locked = Width To Height
                        MatrixRoutines.PivotTableau(Locked, _sampleSize, CovarianceMatrix, Percentiles)
                    Next
                End If
            Next
            ' Matrix keeps the fully pivoted state so that each term's figure below can start
            ' again from it.
            MatrixPrintHelpers.CopyRowsThresholded(1, Strike, 1, Underline, CovarianceMatrix, Matrix, 1)
            ReDim TermSS(AxisSetup.TotalTermIndex)
            TermSS(IncludedCount) = CovarianceMatrix(Dash, Hatch)
            Height = 0
            Visible = 0
            For Selected = 1 To AxisSetup.TermCount
                If _includeFlags(Selected) = 1 Then
                    ChartHelpers.PollForCancel()
                    Visible = Visible + 1
                    StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(920922) & Visible)
                    ChartHelpers.PollForCancel()
                    ' From the second term on, the working matrix is restored from the fully
                    ' pivoted copy and every pivot marker in Percentiles is set to 1 before this
                    ' term's columns are pivoted again.
                    If Visible > 1 Then
                        MatrixPrintHelpers.CopyRowsThresholded(1, Strike, 1, Underline, Matrix, CovarianceMatrix, 0)
                        For Brightness = 1 To _sampleSize
                            Percentiles(Brightness) = 1
                        Next
                    End If
                    Width = Height + 1
                    Height = Width + TermDF(Selected) - 1
                    For Locked = Width To Height
                        MatrixRoutines.PivotTableau(Locked, _sampleSize, CovarianceMatrix, Percentiles)
                    Next
                    ' The term's sum of squares is the absolute change in the response's diagonal
                    ' cell when its columns are pivoted again on the full-model matrix. Values
                    ' below GlobalSettings.ChartScale are treated as zero.
                    TermSS(Selected) = Math.Abs(CovarianceMatrix(Dash, Hatch) - Matrix(Dash, Hatch))
                    If TermSS(Selected) < GlobalSettings.ChartScale Then
                        TermSS(Selected) = 0
                    End If
                End If
            Next
            LogLinearReports.FitCellModels(AxisSetup, Items, TermNames, FactorBase, Entries, _panelForm)
            ' With more than one fixed factor, every index that was asked for but has no design
            ' columns gets its own figures. That covers marker-holding terms and also the total
            ' index.
            If FixedFactorCount > 1 Then
                For Selected = 1 To AxisSetup.TotalTermIndex
                    If _wasIncluded(Selected) = 1 Then
                        If _includeFlags(Selected) <> 1 Then
                            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(920971) & Selected)
                            If Selected <= AxisSetup.TermCount Then
                                ChartHelpers.PollForCancel()
                                ' The factor letters before the marker string give the term's
                                ' factors. Baseline is the product of their level counts, which is
                                ' the number of cells.
                                Dimension = InStr(TermNames(Selected, 0), StringTable.ReadString(37525)) - 1
                                ReDim TickPositions(Dimension)
                                ReDim Bins(Dimension)
                                Baseline = 1
                                For Cell = 1 To Dimension
                                    TickPositions(Cell) = Asc(Mid(TermNames(Selected, 0), Cell, 1)) - 64
                                    Baseline *= FactorBase(TickPositions(Cell))
                                    Bins(Cell) = FactorBase(TickPositions(Cell))
                                Next
                                ReDim Histogram(CInt(Baseline))
                                ReDim ColorScheme.Exponents(CInt(Baseline))
                                ReDim Ticks(AxisSetup.FactorCount)
                                ' Ticks(r) is the product of the level counts of the factors
                                ' before r, and Ticks(1) ends up as minus the sum of those
                                ' products. Example: counts 3, 4, 2 give Ticks(2) = 3, Ticks(3) =
                                ' 12 and Ticks(1) = −15.
                                For Resolution = 2 To Dimension
                                    Ticks(Resolution) = 1
                                    For Sequence = 1 To Resolution - 1
                                        Ticks(Resolution) = Ticks(Resolution) * Bins(Sequence)
                                    Next
                                    Ticks(1) = Ticks(1) - Ticks(Resolution)
                                Next
                                For Italic = FirstObs To ObsCount
                                    If Italic Mod 50 = 0 Then
                                        ChartHelpers.PollForCancel()
                                        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(921018) & Italic)
                                    End If
                                    If Counts(Italic) > 0 Then
                                        Repeat = Counts(Italic)
                                        ' The row's factor levels are recovered from the cell code
                                        ' stored in Counts during the first pass, and then only
                                        ' this term's factors are kept to find its cell.
                                        PatternTables.DecodeMixedRadixValues(Repeat, AxisSetup, FactorBase, ExponentRow)
                                        For Cell = 1 To Dimension
                                            ColorIndices(Cell) = ExponentRow(TickPositions(Cell))
                                        Next
                                        PatternTables.ComputeLinearSumWithOffset(Dimension, ColorIndices, Ticks, Section)
                                        Histogram(Section) = Histogram(Section) + 1
                                        ColorScheme.Exponents(Section) = ColorScheme.Exponents(Section) + LowerBounds(Italic)
                                    End If
                                Next
                                ' Degrees of freedom start at −1 and rise by one per non-empty
                                ' cell, giving cells − 1. Tolerance becomes the mean response over
                                ' the counted rows.
                                TermDF(Selected) = -1
                                Multiplier = 0
                                Steps = 0
                                Minimum = 0
                                For Columns = 1 To CInt(Baseline)
                                    If Histogram(Columns) > 0 Then
                                        Steps = Steps + Histogram(Columns)
                                        Multiplier += ColorScheme.Exponents(Columns)
                                        TermDF(Selected) = TermDF(Selected) + 1
                                    End If
                                Next
                                If Steps > 0 Then
                                    Tolerance = Multiplier / Steps
                                End If
                                Ratio = 0
                                For Columns = 1 To CInt(Baseline)
                                    If Histogram(Columns) > 0 Then
                                        ' Between-cell sum of squares: each non-empty cell adds
                                        ' its row count × (cell mean − overall mean)².
                                        Ratio += Histogram(Columns) * SpecialFunctions.SafeAdd(ColorScheme.Exponents(Columns) / Histogram(Columns), -Tolerance) ^ 2
                                    End If
                                Next
                                TermSS(Selected) = 0
                                If TermDF(Selected) > 0 Then
                                    TermSS(Selected) = Ratio
                                End If
                            Else
                                ' For the total index, the starting figure is the response's
                                ' centered sum of squares from the unpivoted Matrix2.
                                TermSS(Selected) = Matrix2(Dash, Hatch)
                            End If
                            ' Starts from the unpivoted matrix with all pivot markers cleared.
                            ' Weight tracks the current response diagonal, so each pivot step's
                            ' drop can be measured.
                            ReDim Percentiles(_sampleSize)
                            Weight = Matrix2(Dash, Hatch)
                            MatrixPrintHelpers.CopyRowsThresholded(1, Strike, 1, Underline, Matrix2, CovarianceMatrix, 0)
                            Height = 0
                            ' Visits earlier originally-included terms in order. Setting
                            ' Brightness to Position ends the letter scan early once a letter is
                            ' missing from this term's name, leaving Style 0.
                            For RelationIndex = 1 To Selected - 1
                                If _wasIncluded(RelationIndex) > 0 Then
                                    Style = 1
                                    Position = Len(TermNames(RelationIndex, 0))
                                    For Brightness = 1 To Position
                                        If InStr(TermNames(Selected, 0), Mid(TermNames(RelationIndex, 0), Brightness, 1)) = 0 Then
                                            Brightness = Position
                                            Style = 0
                                        End If
                                    Next
                                    ' A contained term that still has columns is pivoted here, and
                                    ' the drop in the response diagonal is its sequential sum of
                                    ' squares. A contained marker term instead uses the figure
                                    ' already computed for it.
                                    If Style = 1 Then
                                        If _includeFlags(RelationIndex) = 1 Then
                                            Width = Height + 1
                                            Height = Width + TermDF(RelationIndex) - 1
                                            For Locked = Width To Height
                                                MatrixRoutines.PivotTableau(Locked, _sampleSize, CovarianceMatrix, Percentiles)
                                            Next
                                            Threshold = Weight - CovarianceMatrix(Dash, Hatch)
                                            Weight = CovarianceMatrix(Dash, Hatch)
                                            If Threshold < GlobalSettings.ChartScale Then
                                                Threshold = 0
                                            End If
                                        Else
                                            Threshold = TermSS(RelationIndex)
                                        End If
                                        ' The containing term's degrees of freedom and sum of
                                        ' squares are reduced by each contained term's, leaving
                                        ' what is not explained by its margins.
                                        TermDF(Selected) = TermDF(Selected) - TermDF(RelationIndex)
                                        TermSS(Selected) = TermSS(Selected) - Threshold
                                        If TermSS(Selected) < GlobalSettings.ChartScale Then
                                            TermSS(Selected) = 0
                                        End If
                                    Else
                                        ' A term that is not contained still advances Height past
                                        ' its columns, so the Width..Height ranges of later terms
                                        ' stay aligned with the design layout.
                                        Threshold = 0
                                        If _includeFlags(RelationIndex) = 1 Then
                                            Width = Height + 1
                                            Height = Width + TermDF(RelationIndex) - 1
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        If TermDF(Selected) < 0 Then
                            TermDF(Selected) = 0
                        End If
                    End If
                Next
            End If
            SourceRange.TotalValue = Matrix2(Dash, Hatch)
            ' Residual degrees of freedom are the rows used − 1 minus the degrees of freedom of
            ' every originally included term, with marker terms counted by their reduced figures.
            TermDF(AxisSetup.TotalTermIndex) = AxisSetup.RowsUsed - 1
            For RelationIndex = 1 To AxisSetup.TermCount
                If _wasIncluded(RelationIndex) > 0 Then
                    TermDF(AxisSetup.TotalTermIndex) = TermDF(AxisSetup.TotalTermIndex) - TermDF(RelationIndex)
                End If
            Next
            ChartHelpers.PollForCancel()
            If TermSS(AxisSetup.TotalTermIndex) < 0 Then
                TermSS(AxisSetup.TotalTermIndex) = 0
            End If
            ' A term with no degrees of freedom reports no sum of squares, and a negative count
            ' ends the run with an error.
            For RelationIndex = 1 To AxisSetup.TotalTermIndex
                If TermDF(RelationIndex) = 0 Then
                    TermSS(RelationIndex) = 0
                ElseIf TermDF(RelationIndex) < 0 Then
                    _errorMessage = Aliases(67)
                    Exit Sub
                End If
            Next
            TermDF(AxisSetup.TotalTermIndex) = TermDF(AxisSetup.TotalTermIndex)
            AxisSetup.ResidualDF = TermDF(AxisSetup.TotalTermIndex)
            ' With more than one fixed factor, the result is the total's remainder after its
            ' contained terms. Otherwise it is the response diagonal of the fully pivoted matrix.
            If FixedFactorCount > 1 Then
                SourceRange.ResultValue = TermSS(AxisSetup.TotalTermIndex)
            Else
                SourceRange.ResultValue = Matrix(Dash, Hatch)
            End If
        End Sub

    End Class
End Namespace
