' Runs a correspondence analysis over CorrespondenceMatrix, whose row 0 holds the column masses
' and column 0 the row masses, and stores every result in class fields. It first measures
' chi-square distances and inertia for active rows and columns and for supplementary rows and
' columns. Then it scales the table and passes it to MatrixRoutines.DecomposeSvd. It rescales the
' outputs into row and column coordinates and projects the supplementary points through transition
' formulas. Each stage reads what the earlier ones left in shared fields, so the order of the
' stages must be kept.
Namespace Reporting
    Partial Friend NotInheritable Class ScatterPlotExporter

        ''' <summary>
        ''' RowDistances and ColumnMasses are summed with += and are never allocated here, so the
        ''' caller must provide them zeroed. RowScaleFactors, ColumnInverseRoots,
        ''' WeightedScoreMatrix, ExtremaBounds and ProjectionBounds must also already be sized.
        ''' </summary>
        Private Sub ComputeCorrespondence()

            For RowIndex = 1 To RowCount
                ' Rows with zero mass are skipped here and below, which avoids dividing by zero.
                ' Their RowScaleFactors entry keeps whatever value it already held.
                If CorrespondenceMatrix(RowIndex, 0) > 0 Then
                    For ColumnIndex = 1 To ComponentCount
                        ' Squared chi-square distance of row i from the centroid is the sum over j
                        ' of (p_ij − r_i c_j)² / (r_i² c_j). For example, p=0.15, r=0.2 and c=0.5
                        ' adds 0.0025/0.02 = 0.125 here, and 0.0025/(0.2·0.25) = 0.05 to
                        ' ColumnMasses for the same column.
                        RowDistances(RowIndex) += (CorrespondenceMatrix(RowIndex, ColumnIndex) - CorrespondenceMatrix(RowIndex, 0) * CorrespondenceMatrix(0, ColumnIndex)) ^ 2 / (CorrespondenceMatrix(RowIndex, 0) * CorrespondenceMatrix(RowIndex, 0) * CorrespondenceMatrix(0, ColumnIndex))
                        ColumnMasses(ColumnIndex) += (CorrespondenceMatrix(RowIndex, ColumnIndex) - CorrespondenceMatrix(RowIndex, 0) * CorrespondenceMatrix(0, ColumnIndex)) ^ 2 / (CorrespondenceMatrix(RowIndex, 0) * CorrespondenceMatrix(0, ColumnIndex) * CorrespondenceMatrix(0, ColumnIndex))
                    Next
                End If
            Next
            ChartHelpers.PollForCancel()

            ' Freshly allocated arrays start at zero, so index 0 can collect the total. Each entry
            ' is a mass times its squared distance, which is that category's inertia.
            RowWeights = New Double(RowCount) {}
            ColumnWeights = New Double(ComponentCount) {}
            For RowIndex = 1 To RowCount
                RowWeights(RowIndex) = CorrespondenceMatrix(RowIndex, 0) * RowDistances(RowIndex)
                RowWeights(0) += RowWeights(RowIndex)
            Next

            For RowIndex = 1 To ComponentCount
                ColumnWeights(RowIndex) = CorrespondenceMatrix(0, RowIndex) * ColumnMasses(RowIndex)
                ColumnWeights(0) += ColumnWeights(RowIndex)
            Next

            ' Supplementary row profiles in RowProfileMatrix are measured against the column
            ' masses. For example, a profile value of 0.6 against c=0.5 adds 0.01/0.5 = 0.02.
            If ExtraColumnCount > 0 Then
                ColumnSumSquares = New Double(ExtraColumnCount) {}
                For RowIndex = 1 To ExtraColumnCount
                    For ColumnIndex = 1 To ComponentCount
                        TempValue = (RowProfileMatrix(RowIndex, ColumnIndex) - CorrespondenceMatrix(0, ColumnIndex)) ^ 2 / CorrespondenceMatrix(0, ColumnIndex)
                        ColumnSumSquares(RowIndex) += TempValue
                    Next
                Next
            End If
            ChartHelpers.PollForCancel()

            ' Supplementary column profiles in ScaledColumnMatrix are measured against the row
            ' masses.
            If SupplementaryCount > 0 Then
                ColumnDistances = New Double(SupplementaryCount) {}
                For RowIndex = 1 To RowCount
                    For ColumnIndex = 1 To SupplementaryCount
                        TempValue = (ScaledColumnMatrix(RowIndex, ColumnIndex) - CorrespondenceMatrix(RowIndex, 0)) ^ 2 / CorrespondenceMatrix(RowIndex, 0)
                        ColumnDistances(ColumnIndex) += TempValue
                    Next
                Next
            End If
            ChartHelpers.PollForCancel()

            For RowIndex = 1 To RowCount
                If CorrespondenceMatrix(RowIndex, 0) > 0 Then
                    RowScaleFactors(RowIndex) = 1 / Math.Sqrt(CorrespondenceMatrix(RowIndex, 0))
                End If
            Next

            ' There is no mass guard here, unlike the row loop above.
            For RowIndex = 1 To ComponentCount
                ColumnInverseRoots(RowIndex) = 1 / Math.Sqrt(CorrespondenceMatrix(0, RowIndex))
            Next

            ' Each cell becomes p_ij / √(r_i c_j). For example, p=0.15, r=0.2 and c=0.5 gives
            ' 0.15/√0.1 ≈ 0.474.
            For RowIndex = 1 To RowCount
                For ColumnIndex = 1 To ComponentCount
                    WeightedScoreMatrix(RowIndex, ColumnIndex) = CorrespondenceMatrix(RowIndex, ColumnIndex) * RowScaleFactors(RowIndex) * ColumnInverseRoots(ColumnIndex)
                Next
            Next

            ' The later code treats RowMasses(k) as the k-th singular value. NormalizedTable and
            ' ColumnProjections hold the row and column vectors, indexed by category and then by
            ' dimension.
            MatrixRoutines.DecomposeSvd(WeightedScoreMatrix, RowCount, ComponentCount, NormalizedTable, RowMasses, ColumnProjections, InertiaSum, DimensionCount)

            ' Row 0 is the running minimum and row 1 the running maximum per dimension. The
            ' ±1.7E+308 seeds make any finite coordinate replace them.
            For RowIndex = 1 To ComponentCount
                ExtremaBounds(0, RowIndex) = 1.7E+308
                ExtremaBounds(1, RowIndex) = -1.7E+308
                ProjectionBounds(0, RowIndex) = 1.7E+308
                ProjectionBounds(1, RowIndex) = -1.7E+308
            Next
            ChartHelpers.PollForCancel()

            For RowIndex = 1 To RowCount
                For ColumnIndex = 1 To ComponentCount
                    ' Row coordinate = vector entry / √r_i × singular value. Only dimensions 2 and
                    ' up enter the bounds, both here and in every later bounds update.
                    NormalizedTable(RowIndex, ColumnIndex) = NormalizedTable(RowIndex, ColumnIndex) * RowScaleFactors(RowIndex) * RowMasses(ColumnIndex)
                    If ColumnIndex > 1 Then
                        If ExtremaBounds(0, ColumnIndex) > NormalizedTable(RowIndex, ColumnIndex) Then
                            ExtremaBounds(0, ColumnIndex) = NormalizedTable(RowIndex, ColumnIndex)
                        End If
                        If ExtremaBounds(1, ColumnIndex) < NormalizedTable(RowIndex, ColumnIndex) Then
                            ExtremaBounds(1, ColumnIndex) = NormalizedTable(RowIndex, ColumnIndex)
                        End If
                    End If
                Next
            Next

            For RowIndex = 1 To ComponentCount
                For ColumnIndex = 1 To ComponentCount
                    ' Column coordinates follow the same rule, using 1/√c_j.
                    ColumnProjections(RowIndex, ColumnIndex) = ColumnProjections(RowIndex, ColumnIndex) * ColumnInverseRoots(RowIndex) * RowMasses(ColumnIndex)
                    If ColumnIndex > 1 Then
                        If ProjectionBounds(0, ColumnIndex) > ColumnProjections(RowIndex, ColumnIndex) Then
                            ProjectionBounds(0, ColumnIndex) = ColumnProjections(RowIndex, ColumnIndex)
                        End If
                        If ProjectionBounds(1, ColumnIndex) < ColumnProjections(RowIndex, ColumnIndex) Then
                            ProjectionBounds(1, ColumnIndex) = ColumnProjections(RowIndex, ColumnIndex)
                        End If
                    End If
                Next
            Next
            ChartHelpers.PollForCancel()

            ' From this point RowMasses(2…) holds squared singular values, and GrandTotal is their
            ' sum. RowMasses(1) stays unsquared. The square roots taken below rely on this
            ' squaring having already happened.
            GrandTotal = 0
            For RowIndex = 2 To ComponentCount
                RowMasses(RowIndex) = RowMasses(RowIndex) * RowMasses(RowIndex)
                GrandTotal += RowMasses(RowIndex)
            Next

            If ExtraColumnCount > 0 Then
                RowProjections = New Double(ExtraColumnCount, ComponentCount) {}
                For ColumnIndex = 2 To ComponentCount
                    For RowIndex = 1 To ExtraColumnCount
                        For LoopIndex = 1 To ComponentCount
                            If RowMasses(ColumnIndex) > 0 Then
                                ' Transition formula: sum of profile × column coordinate, divided
                                ' by the singular value. Dimensions with a zero value are left at
                                ' 0, and that 0 still updates the bounds.
                                RowProjections(RowIndex, ColumnIndex) += ColumnProjections(LoopIndex, ColumnIndex) * RowProfileMatrix(RowIndex, LoopIndex) / Math.Sqrt(RowMasses(ColumnIndex))
                            End If
                        Next
                        If ExtremaBounds(0, ColumnIndex) > RowProjections(RowIndex, ColumnIndex) Then
                            ExtremaBounds(0, ColumnIndex) = RowProjections(RowIndex, ColumnIndex)
                        End If
                        If ExtremaBounds(1, ColumnIndex) < RowProjections(RowIndex, ColumnIndex) Then
                            ExtremaBounds(1, ColumnIndex) = RowProjections(RowIndex, ColumnIndex)
                        End If
                    Next
                Next
            End If
            ChartHelpers.PollForCancel()

            If SupplementaryCount > 0 Then
                ' Dimension 1 of ColumnScores stays 0, because the loop starts at 2.
                ColumnScores = New Double(SupplementaryCount, ComponentCount) {}
                For ColumnIndex = 2 To ComponentCount
                    For RowIndex = 1 To SupplementaryCount
                        For LoopIndex = 1 To RowCount
                            If RowMasses(ColumnIndex) > 0 Then
                                ' This step uses NormalizedTable after it was rescaled into row
                                ' coordinates above, so it must run after that loop.
                                ColumnScores(RowIndex, ColumnIndex) += NormalizedTable(LoopIndex, ColumnIndex) * ScaledColumnMatrix(LoopIndex, RowIndex) / Math.Sqrt(RowMasses(ColumnIndex))
                            End If
                        Next
                        If ProjectionBounds(0, ColumnIndex) > ColumnScores(RowIndex, ColumnIndex) Then
                            ProjectionBounds(0, ColumnIndex) = ColumnScores(RowIndex, ColumnIndex)
                        End If
                        If ProjectionBounds(1, ColumnIndex) < ColumnScores(RowIndex, ColumnIndex) Then
                            ProjectionBounds(1, ColumnIndex) = ColumnScores(RowIndex, ColumnIndex)
                        End If
                    Next
                Next
            End If
            ChartHelpers.PollForCancel()

        End Sub

    End Class
End Namespace
