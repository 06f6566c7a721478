' Fits a coded linear model to a grid of values, indexed by sample and by level, and turns the fit
' into sums of squares, mean squares and variance estimates with bounds. Calculate codes each
' included term as effect columns and makes two passes over DataGrid: the first builds column
' means and the second builds centred cross-products. It then pivots every coded column of a
' working copy to get the full-model residual. Each term's sum of squares comes from pivoting that
' term's columns again, starting from the stored full-model matrix. The resulting degrees of
' freedom and mean squares then go through a series of ProbabilityBounds.ComputeBounds calls.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder

        Private Sub Calculate()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(920637))
            'PROCEDURE FOR STEPWISE SELECTION OF BEST MODEL
            Shearing = 0
            ' The ErrorTermIndex slot holds the error term. It is never coded as columns, but its flag is
            ' set, and Counts(ErrorTermIndex) later becomes the error degrees of freedom.
            ReDim Flags(ErrorTermIndex)
            ReDim MeanSquares(ErrorTermIndex)
            For FactorIndex = 1 To Config.FactorCount
                ' Flags keeps the original Sizes value. A term zeroed in the next step drops out
                ' of the coding, the column count and the pivots, but its Counts are still
                ' subtracted from the error degrees of freedom later.
                Flags(FactorIndex) = Sizes(FactorIndex)
                If Sizes(FactorIndex) = 1 Then
                    If InStr(FactorStrings(FactorIndex, 0), StringTable.ReadString(37525)) > 0 Then
                        Sizes(FactorIndex) = 0
                    Else
                        ' Shearing totals the coded columns of every included term, taking
                        ' Counts(FactorIndex) columns per term.
                        Shearing = Shearing + Counts(FactorIndex)
                    End If
                End If
            Next
            ChartHelpers.PollForCancel()
            Sizes(ErrorTermIndex) = 0
            Flags(ErrorTermIndex) = 1
            ' InitialIndex is the number of coded columns plus one final column for the response.
            ' For example, included terms with 2, 1 and 2 columns give InitialIndex = 6.
            InitialIndex = 1 + Shearing
            BuildOffsets()
            ChartHelpers.PollForCancel()
            ReDim Coefficients2(InitialIndex)
            ' A model wider than 3000 columns stops here, before any triangular storage is
            ' allocated, and Source carries the message.
            If InitialIndex > 3000 Then
                Source = Labels(66)
                Return
            End If
            ' Braces and Hangers locate the packed entry for the (InitialIndex, InitialIndex)
            ' pair, which is the response-by-response element read later for every sum of squares.
            ' Anchors and Holes set the bounds of the three packed matrices.
            MatrixPrintHelpers.MapTriangularIndex(InitialIndex, InitialIndex, Braces, Hangers)
            MatrixPrintHelpers.MapTriangularIndexSafe(InitialIndex, InitialIndex, Anchors, Holes)
            ReDim Kappas(InitialIndex)
            ReDim Cycles(InitialIndex)
            ReDim Jacobian(Anchors, Holes)
            ReDim Hessian(Anchors, Holes)
            ReDim Covariance(Anchors, Holes)
            ObservationCount = 0
            MaxCellCount = 0
            For CurrentColumn = 1 To SampleCount
                If CurrentColumn Mod 50 = 0 Then
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(920710) & ValidCount)
                    ChartHelpers.PollForCancel()
                End If
                ' Codes(1) and Buckets(1) act as this sample's level of the first factor. Bias
                ' then walks the levels of the second factor down the grid's rows.
                Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
                Buckets(1) = Codes(1)
                For Bias = 1 To Dimensions(2)
                    ' -1.7E+308 marks a missing within-sample value; such cells add nothing to the
                    ' means, the cross-products or ObservationCount.
                    If DataGrid(Bias, CurrentColumn) <> -1.7E+308 Then
                        Codes(2) = Bias
                        Buckets(2) = Bias
                        ' _sourceIndex identifies the cell for this level pair, and Exponents
                        ' counts the observations that fall in each cell.
                        PatternTables.ComputeLinearSumFactors(Config, Codes, Levels, _sourceIndex)
                        PatternTables.ComputeLinearSumWithOffset(Config.DataCount, Codes, Classes, Studs)
                        Exponents(_sourceIndex) = Exponents(_sourceIndex) + 1
                        ' MaxCellCount ends as the largest number of observations in any single cell
                        ' and later stands in for Dimensions(3).
                        If Exponents(_sourceIndex) > MaxCellCount Then
                            MaxCellCount = Exponents(_sourceIndex)
                        End If
                        ColumnIndex = 0
                        For FactorIndex = 1 To Config.FactorCount
                            ' Columns are filled in factor order, term by term, and this order
                            ' must match the column ranges pivoted later. Each term letter maps to
                            ' a factor number by Asc - 64.
                            If Sizes(FactorIndex) = 1 Then
                                FactorLength = Len(FactorStrings(FactorIndex, 0))
                                TermDf = Counts(FactorIndex)
                                For Hits = 1 To TermDf
                                    ColumnIndex = ColumnIndex + 1
                                    EffectCode = 1.0#
                                    ' Column number Hits - 1 is split into one digit per letter,
                                    ' using base (levels - 1) and the first letter as the least
                                    ' significant digit. In each letter the last level codes -1,
                                    ' the level equal to the digit + 1 codes +1, and any other
                                    ' level codes 0; the product over letters is the column value.
                                    ' For a three-level A, column 1 gives levels 1, 2, 3 the
                                    ' values +1, 0, -1, and column 2 gives 0, +1, -1.
                                    ResidueValue = Hits - 1
                                    For InnerIndex = 1 To FactorLength
                                        LetterFactor = Asc(Mid(FactorStrings(FactorIndex, 0), InnerIndex, 1)) - 64
                                        DigitBase = Dimensions(LetterFactor) - 1
                                        LevelDigit = ResidueValue Mod DigitBase
                                        If Buckets(LetterFactor) = Dimensions(LetterFactor) Then
                                            LegendreSign = -1.0#
                                        ElseIf Buckets(LetterFactor) = LevelDigit + 1 Then
                                            LegendreSign = 1.0#
                                        Else
                                            LegendreSign = 0.0#
                                        End If
                                        EffectCode *= LegendreSign
                                        ResidueValue = (ResidueValue - LevelDigit) \ DigitBase
                                    Next
                                    Coefficients2(ColumnIndex) = EffectCode
                                Next
                            End If
                        Next
                        ColumnIndex = ColumnIndex + 1
                        ' The response always occupies the final column, InitialIndex.
                        Coefficients2(ColumnIndex) = DataGrid(Bias, CurrentColumn)
                        ObservationCount = ObservationCount + 1
                        ' Kappas holds running sums of every column, response included, and
                        ' becomes the column means once divided by ObservationCount.
                        For Hits = 1 To InitialIndex
                            Kappas(Hits) = Kappas(Hits) + Coefficients2(Hits)
                        Next
                    End If
                Next
            Next
            ' With no observations the means and cross-products stay zero, and the later counts
            ' and sums follow from that.
            If ObservationCount > 0 Then
                For Hits = 1 To InitialIndex
                    Kappas(Hits) = Kappas(Hits) / ObservationCount
                Next
                ' Only a single row buffer exists, so the second pass rebuilds each coded row in
                ' exactly the same way in order to centre it on the means from the first pass.
                For CurrentColumn = 1 To SampleCount
                    Codes(1) = PatternTables.ComputeGroupStatistic(Items(CurrentColumn), Dimensions(1), 1, FactorTypes(1).Var.DataType, Grid2)
                    Buckets(1) = Codes(1)
                    For Bias = 1 To Dimensions(2)
                        If DataGrid(Bias, CurrentColumn) <> -1.7E+308 Then
                            Codes(2) = Bias
                            Buckets(2) = Bias
                            PatternTables.ComputeLinearSumFactors(Config, Codes, Levels, _sourceIndex)
                            PatternTables.ComputeLinearSumWithOffset(Config.DataCount, Codes, Classes, Studs)
                            ColumnIndex = 0
                            For FactorIndex = 1 To Config.FactorCount
                                If Sizes(FactorIndex) = 1 Then
                                    FactorLength = Len(FactorStrings(FactorIndex, 0))
                                    TermDf = Counts(FactorIndex)
                                    For Hits = 1 To TermDf
                                        ColumnIndex = ColumnIndex + 1
                                        EffectCode = 1.0#
                                        ResidueValue = Hits - 1
                                        For InnerIndex = 1 To FactorLength
                                            LetterFactor = Asc(Mid(FactorStrings(FactorIndex, 0), InnerIndex, 1)) - 64
                                            DigitBase = Dimensions(LetterFactor) - 1
                                            LevelDigit = ResidueValue Mod DigitBase
                                            If Buckets(LetterFactor) = Dimensions(LetterFactor) Then
                                                LegendreSign = -1.0#
                                            ElseIf Buckets(LetterFactor) = LevelDigit + 1 Then
                                                LegendreSign = 1.0#
                                            Else
                                                LegendreSign = 0.0#
                                            End If
                                            EffectCode *= LegendreSign
                                            ResidueValue = (ResidueValue - LevelDigit) \ DigitBase
                                        Next
                                        Coefficients2(ColumnIndex) = EffectCode
                                    Next
                                End If
                            Next
                            ColumnIndex = ColumnIndex + 1
                            Coefficients2(ColumnIndex) = DataGrid(Bias, CurrentColumn)
                            For Hits = 1 To InitialIndex
                                If Hits Mod 50 = 0 Then
                                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1110675) & Hits & StringTable.ReadString(1110724) & CurrentColumn & StringTable.ReadString(1110737) & Bias)
                                    ChartHelpers.PollForCancel()
                                End If
                                Weight = SpecialFunctions.SafeAdd(Coefficients2(Hits), -Kappas(Hits))
                                ' Only the lower triangle (Ribs >= Hits) is accumulated into
                                ' packed storage. Each entry sums (x_Hits - mean) * (x_Ribs -
                                ' mean) over all observations.
                                For Ribs = Hits To InitialIndex
                                    MatrixPrintHelpers.MapTriangularIndex(Ribs, Hits, Corners, Vertices)
                                    Jacobian(Corners, Vertices) = Jacobian(Corners, Vertices) + Weight * SpecialFunctions.SafeAdd(Coefficients2(Ribs), -Kappas(Ribs))
                                Next
                            Next
                        End If
                    Next
                Next
            End If
            Config.RowCount = ObservationCount
            Edges = InitialIndex - 1
            ' Hessian is the working copy that gets pivoted. Jacobian keeps the unpivoted
            ' cross-products so that TotalSS can be read from it afterwards.
            MatrixPrintHelpers.CopyRowsThresholded(1, Anchors, 1, Holes, Jacobian, Hessian, 1)
            Faces = 0
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(920778))
            ChartHelpers.PollForCancel()
            ' Pivots every coded column of every included term in coding order; Elements..Faces is
            ' each term's column range. After this loop, the response entry of Hessian is the
            ' full-model residual.
            For FactorIndex = 1 To Config.FactorCount
                If Sizes(FactorIndex) = 1 Then
                    Elements = Faces + 1
                    Faces = Faces + Counts(FactorIndex)
                    For Nodes = Elements To Faces
                        If Nodes Mod 1 = 0 Then
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1110746) & Nodes & StringTable.ReadString(1110773) & FactorIndex)
                            ChartHelpers.PollForCancel()
                        End If
                        MatrixRoutines.PivotTableau(Nodes, InitialIndex, Hessian, Cycles)
                    Next
                End If
            Next
            ' Covariance keeps this fully pivoted matrix, both as the baseline for each term's
            ' comparison and as the source of ErrorSS.
            MatrixPrintHelpers.CopyRowsThresholded(1, Anchors, 1, Holes, Hessian, Covariance, 1)
            ReDim TermSumSquares(ErrorTermIndex)
            TermSumSquares([Class]) = Hessian(Braces, Hangers)
            Faces = 0
            Segments = 0
            For Sides = 1 To Config.FactorCount
                If Sizes(Sides) = 1 Then
                    ChartHelpers.PollForCancel()
                    Segments = Segments + 1
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(920922) & Segments)
                    ChartHelpers.PollForCancel()
                    ' Every term after the first restarts from the stored full-model matrix, with
                    ' Cycles reset to 1 for all columns. The first term works on Hessian as the
                    ' full pass left it.
                    If Segments > 1 Then
                        MatrixPrintHelpers.CopyRowsThresholded(1, Anchors, 1, Holes, Covariance, Hessian, 0)
                        For Hits = 1 To InitialIndex
                            Cycles(Hits) = 1
                        Next
                    End If
                    Elements = Faces + 1
                    ' This is the same column range as Elements..Faces in the full pass, because
                    ' both loops step through the included terms in the same order.
                    Faces = Elements + Counts(Sides) - 1
                    For Nodes = Elements To Faces
                        If Nodes Mod 1 = 0 Then
                            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1110746) & Nodes & StringTable.ReadString(1110773) & Sides)
                            ChartHelpers.PollForCancel()
                        End If
                        MatrixRoutines.PivotTableau(Nodes, InitialIndex, Hessian, Cycles)
                    Next
                    ' A term's sum of squares is the change in the response entry caused by
                    ' pivoting its columns again. For example, a full-model residual of 40 and a
                    ' value of 52 afterwards give 12. Values below GlobalSettings.ChartScale are
                    ' set to zero.
                    TermSumSquares(Sides) = Math.Abs(Hessian(Braces, Hangers) - Covariance(Braces, Hangers))
                    If TermSumSquares(Sides) < GlobalSettings.ChartScale Then
                        TermSumSquares(Sides) = 0.0#
                    End If
                End If
            Next
            ' Jacobian's response entry is the centred sum of squares of the response over all
            ' observations.
            TotalSS = Jacobian(Braces, Hangers)
            ' Error degrees of freedom are the observations minus 1 minus the columns of every
            ' flagged term. For example, 30 observations with terms of 2, 4 and 8 columns leave
            ' 15.
            Counts(ErrorTermIndex) = Config.RowCount - 1
            For FactorIndex = 1 To Config.FactorCount
                If Flags(FactorIndex) > 0 Then
                    Counts(ErrorTermIndex) = Counts(ErrorTermIndex) - Counts(FactorIndex)
                End If
            Next
            ChartHelpers.PollForCancel()
            If TermSumSquares(ErrorTermIndex) < 0.0# Then
                TermSumSquares(ErrorTermIndex) = 0.0#
            End If
            ' This loop covers the error slot as well: a zero-count slot has its sum of squares
            ' cleared, and a negative count is raised to zero.
            For FactorIndex = 1 To ErrorTermIndex
                If Counts(FactorIndex) = 0 Then
                    TermSumSquares(FactorIndex) = 0.0#
                ElseIf Counts(FactorIndex) < 0 Then
                    Counts(FactorIndex) = 0
                End If
            Next
            Config.ErrorDF = Counts(ErrorTermIndex)
            ErrorSS = Covariance(Braces, Hangers)
            ' The largest cell count stands in for the replicate count n in every coefficient
            ' below.
            Dimensions(3) = MaxCellCount
            ' ReDim without Preserve zeroes these arrays, which also drops the MeanSquares sized
            ' to ErrorTermIndex earlier. Only slots 1 through 4 are used from here on.
            ReDim Loads(4)
            ReDim MeanSquares(4)
            ReDim Sigmas(4)
            ReDim Taus(4)
            ReDim Alphas(4)
            ReDim Betas(4)
            ReDim Gammas(4)
            ReDim Stresses(4)
            ' A slot with zero degrees of freedom gets a mean square of 0 instead of a division by
            ' zero.
            For Hits = 1 To 4
                If Counts(Hits) > 0 Then
                    MeanSquares(Hits) = TermSumSquares(Hits) / Counts(Hits)
                Else
                    MeanSquares(Hits) = 0.0#
                End If
            Next
            ' Estimates (MS1 - MS3) / (Dimensions(2) * n). The guard skips the call when the
            ' product is zero, as it is when there are no observations. For example, 3 levels and
            ' n = 2 give coefficients +1/6 and -1/6.
            If Dimensions(2) * Dimensions(3) > 0 Then
                Alphas(1) = 1.0# / (Dimensions(2) * Dimensions(3))
                Alphas(2) = -1.0# / (Dimensions(2) * Dimensions(3))
                Betas(1) = MeanSquares(1)
                Betas(2) = MeanSquares(3)
                Gammas(1) = Counts(1)
                Gammas(2) = Counts(3)
                ' In each call below, the magnitude of the first argument matches how many entries
                ' of Alphas, Betas and Gammas are filled for that call.
                ProbabilityBounds.ComputeBounds(-2, Alphas, Betas, Gammas, SignificanceLevel, Loads(1), Sigmas(1), Taus(1))
            End If
            If Dimensions(1) * Dimensions(3) > 0 Then
                Alphas(1) = 1.0# / (Dimensions(1) * Dimensions(3))
                Alphas(2) = -1.0# / (Dimensions(1) * Dimensions(3))
                Betas(1) = MeanSquares(2)
                Betas(2) = MeanSquares(3)
                Gammas(1) = Counts(2)
                Gammas(2) = Counts(3)
                ProbabilityBounds.ComputeBounds(-2, Alphas, Betas, Gammas, SignificanceLevel, Loads(2), Sigmas(2), Taus(2))
            End If
            ' Estimates (MS3 - MS4) / n, with Counts(3) and Counts(4) as the degrees of freedom.
            If Dimensions(3) > 0 Then
                Alphas(1) = 1.0# / Dimensions(3)
                Alphas(2) = -1.0# / Dimensions(3)
                Betas(1) = MeanSquares(3)
                Betas(2) = MeanSquares(4)
                Gammas(1) = Counts(3)
                Gammas(2) = Counts(4)
                ProbabilityBounds.ComputeBounds(-2, Alphas, Betas, Gammas, SignificanceLevel, Loads(3), Sigmas(3), Taus(3))
            End If
            ' This single-term call passes MS4 with coefficient 1 and needs no guard, because
            ' nothing is divided.
            Alphas(1) = 1.0#
            Betas(1) = MeanSquares(4)
            Gammas(1) = Counts(4)
            ProbabilityBounds.ComputeBounds(1, Alphas, Betas, Gammas, SignificanceLevel, Loads(4), Sigmas(4), Taus(4))
            If Dimensions(1) * Dimensions(3) > 0 Then
                Alphas(1) = 1.0# / (Dimensions(1) * Dimensions(3))
                ' Forms MS2/(a n) + (a - 1) MS3/(a n) - MS4/n, where a = Dimensions(1). With a =
                ' 10 and n = 2 this is MS2/20 + 9 MS3/20 - MS4/2.
                Alphas(2) = (Dimensions(1) - 1) / (Dimensions(1) * Dimensions(3))
                Alphas(3) = -1.0# / Dimensions(3)
                Betas(1) = MeanSquares(2)
                Betas(2) = MeanSquares(3)
                Betas(3) = MeanSquares(4)
                Gammas(1) = Counts(2)
                Gammas(2) = Counts(3)
                Gammas(3) = Counts(4)
                ProbabilityBounds.ComputeBounds(-3, Alphas, Betas, Gammas, SignificanceLevel, ReproducibilityVariance, ReproducibilityLower, ReproducibilityUpper)
            End If
            If Dimensions(1) * Dimensions(3) > 0 Then
                Alphas(1) = 1.0# / (Dimensions(1) * Dimensions(3))
                Alphas(2) = (Dimensions(1) - 1) / (Dimensions(1) * Dimensions(3))
                ' Uses the same first two terms as the previous call, but MS4 carries +(n - 1)/n
                ' here instead of -1/n. With n = 2 that is +MS4/2.
                Alphas(3) = (Dimensions(3) - 1) / Dimensions(3)
                Betas(1) = MeanSquares(2)
                Betas(2) = MeanSquares(3)
                Betas(3) = MeanSquares(4)
                Gammas(1) = Counts(2)
                Gammas(2) = Counts(3)
                Gammas(3) = Counts(4)
                ProbabilityBounds.ComputeBounds(3, Alphas, Betas, Gammas, SignificanceLevel, MeasurementVariance, MeasurementVarianceLower, MeasurementVarianceUpper)
            End If
            ' Unlike the other calls, this one receives the three dimension sizes themselves as
            ' Alphas, together with all four mean squares and degrees of freedom. Its results go
            ' to Torque, Shear and Moment.
            Alphas(1) = Dimensions(1)
            Alphas(2) = Dimensions(2)
            Alphas(3) = Dimensions(3)
            Betas(1) = MeanSquares(1)
            Betas(2) = MeanSquares(2)
            Betas(3) = MeanSquares(3)
            Betas(4) = MeanSquares(4)
            Gammas(1) = Counts(1)
            Gammas(2) = Counts(2)
            Gammas(3) = Counts(3)
            Gammas(4) = Counts(4)
            ProbabilityBounds.ComputeBounds(-4, Alphas, Betas, Gammas, SignificanceLevel, Torque, Shear, Moment)
            If Dimensions(1) * Dimensions(3) > 0 Then
                Alphas(1) = 1.0# / Dimensions(2) / Dimensions(3)
                Alphas(2) = 1.0# / Dimensions(1) / Dimensions(3)
                ' The third coefficient is (a b - a - b)/(a b n) and the fourth reduces to (n -
                ' 1)/n. With a = 10, b = 3 and n = 2 the coefficients are 1/6, 1/20, 17/60 and
                ' 1/2.
                Alphas(3) = (Dimensions(1) * Dimensions(2) - Dimensions(1) - Dimensions(2)) / (Dimensions(1) * Dimensions(2) * Dimensions(3))
                Alphas(4) = Dimensions(1) * Dimensions(2) * (Dimensions(3) - 1.0#) / (Dimensions(1) * Dimensions(2) * Dimensions(3))
                Betas(1) = MeanSquares(1)
                Betas(2) = MeanSquares(2)
                Betas(3) = MeanSquares(3)
                Betas(4) = MeanSquares(4)
                Gammas(1) = Counts(1)
                Gammas(2) = Counts(2)
                Gammas(3) = Counts(3)
                Gammas(4) = Counts(4)
                ProbabilityBounds.ComputeBounds(4, Alphas, Betas, Gammas, SignificanceLevel, TotalVariance, TotalVarianceLower, TotalVarianceUpper)
            End If
        End Sub

    End Class
End Namespace
