' Derives factor and item result matrices from the square RawData block. Its first FactorCount
' indices form a factor block and the next TotalItems indices form an item block, and the method
' multiplies these blocks with the Rotation and Eigenvalues read back after
' MatrixMath.ScaleAndOrthonormalize. Every working array is reallocated on each call and indexed
' from 1. The results land in CovarianceMatrix (factor rows, then item rows), StandardDeviations,
' WeightedScores, ScaledValues and CoefficientVector, with ChartHelpers.PollForCancel called
' between the heavier loops.
Namespace Reporting
Partial Friend NotInheritable Class FactorAnalysis

    Private Sub ComputeFactorMatrices()
        ' RetainedFactors is the smaller of FactorCount and TotalItems and MaxDimension the
        ' larger; with 3 factors and 5 items they are 3 and 5, and ExtendedSize is 8.
        If FactorCount < TotalItems Then
            RetainedFactors = FactorCount
        Else
            RetainedFactors = TotalItems
        End If
        If FactorCount > TotalItems Then
            MaxDimension = FactorCount
        Else
            MaxDimension = TotalItems
        End If
        ExtendedSize = TotalItems + FactorCount
        ' VB array sizes are upper bounds, so each array has a spare slot at index 0; the vectors
        ' sized MaxDimension + 1 leave room for CoefficientVector(TotalItems + 1), set near the
        ' end.
        ReducedMatrix = New Double(ExtendedSize, ExtendedSize) {}
        CenteredValues = New Double(MaxDimension) {}
        Eigenvalues = New Double(MaxDimension) {}
        StandardDeviations = New Double(MaxDimension) {}
        ScaledMatrix = New Double(MaxDimension, MaxDimension) {}
        CovarianceScratch = New Double(MaxDimension, MaxDimension) {}
        Rotation = New Double(MaxDimension, MaxDimension) {}
        ColumnTotals = New Double(MaxDimension + 1) {}
        CoefficientVector = New Double(MaxDimension + 1) {}
        WeightedScores = New Double(MaxDimension + 1) {}
        ScaledValues = New Double(MaxDimension + 1) {}
        CovarianceMatrix = New Double(ExtendedSize, ExtendedSize) {}
        ColumnNorms = New Double(MaxDimension + 1) {}
        ' Copies the 1-based ExtendedSize square of RawData so the inversion below works on
        ' ReducedMatrix rather than on RawData.
        For RowCursor = 1 To ExtendedSize
            For ColumnCursor = 1 To ExtendedSize
                ReducedMatrix(ColumnCursor, RowCursor) = RawData(ColumnCursor, RowCursor)
            Next
        Next
        Call MatrixPrintHelpers.InvertWithDeterminant(ReducedMatrix, FactorCount, ErrorCode, Tolerance)
        ' An ErrorCode of zero ends the run here with ErrorText composed, leaving the later arrays
        ' unfilled and IsComputed unset.
        If ErrorCode = 0.0 Then
            ErrorText = MessageTable(16) & StringTable.ReadString(50523) & LabelPrefix & StringTable.ReadString(50523) & MessageTable(17)
            Return
        End If
        ChartHelpers.PollForCancel()
        ' ScoresMatrix is allocated only once the check above passes; nothing in this method
        ' writes to it.
        ScoresMatrix = New Double(ExtendedSize, ExtendedSize) {}
        For RowCursor = 1 To TotalItems
            ' Polls every fourth row so long loops still reach ChartHelpers.PollForCancel.
            If RowCursor Mod 4 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            ' PairedRow shifts an item index past the factor block; ScaledMatrix becomes the
            ' item-by-factor block times the factor block, TotalItems rows by FactorCount columns.
            PairedRow = RowCursor + FactorCount
            For ColumnPointer = 1 To FactorCount
                ScaledMatrix(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To FactorCount
                    ScaledMatrix(RowCursor, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer) + (ReducedMatrix(PairedRow, InnerCursor) * ReducedMatrix(InnerCursor, ColumnPointer))
                Next
            Next
        Next
        ' Multiplies that product by the factor-by-item block, giving a TotalItems square matrix
        ' that is passed to ScaleAndOrthonormalize alongside the item-by-item block.
        For RowCursor = 1 To TotalItems
            If RowCursor Mod 4 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            For ColumnPointer = 1 To TotalItems
                InnerIndex = ColumnPointer + FactorCount
                CovarianceScratch(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To FactorCount
                    CovarianceScratch(RowCursor, ColumnPointer) = CovarianceScratch(RowCursor, ColumnPointer) + (ScaledMatrix(RowCursor, InnerCursor) * ReducedMatrix(InnerCursor, InnerIndex))
                Next
            Next
        Next
        ' ScaledMatrix is overwritten with the item-by-item block only after the loop above has
        ' finished reading it.
        For RowCursor = 1 To TotalItems
            PairedRow = RowCursor + FactorCount
            For ColumnPointer = 1 To TotalItems
                InnerIndex = ColumnPointer + FactorCount
                ScaledMatrix(RowCursor, ColumnPointer) = ReducedMatrix(PairedRow, InnerIndex)
            Next
        Next
        ' Rotation and Eigenvalues are read below as this call's results, indexed 1 to TotalItems.
        Call MatrixMath.ScaleAndOrthonormalize(CovarianceScratch, TotalItems, ScaledMatrix, Rotation, Eigenvalues, TotalItems, Tolerance, RetainedCount)
        ' ScaledMatrix becomes Rotation transposed times the item block, and the next loop
        ' multiplies by Rotation, so CovarianceScratch holds the item block expressed in
        ' Rotation's columns.
        For RowCursor = 1 To TotalItems
            For ColumnPointer = 1 To TotalItems
                InnerIndex = ColumnPointer + FactorCount
                ScaledMatrix(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To TotalItems
                    ShiftedRow = InnerCursor + FactorCount
                    ScaledMatrix(RowCursor, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer) + (Rotation(InnerCursor, RowCursor) * ReducedMatrix(ShiftedRow, InnerIndex))
                Next
            Next
        Next
        ChartHelpers.PollForCancel()
        For RowCursor = 1 To TotalItems
            For ColumnPointer = 1 To TotalItems
                CovarianceScratch(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To TotalItems
                    CovarianceScratch(RowCursor, ColumnPointer) = CovarianceScratch(RowCursor, ColumnPointer) + (ScaledMatrix(RowCursor, InnerCursor) * Rotation(InnerCursor, ColumnPointer))
                Next
            Next
        Next
        ChartHelpers.PollForCancel()
        For RowCursor = 1 To TotalItems
            ' A negative eigenvalue sets WarningText and gives a zero standard deviation, which
            ' the later division turns into a zero column.
            If Eigenvalues(RowCursor) >= 0 Then
                StandardDeviations(RowCursor) = Math.Sqrt(Eigenvalues(RowCursor))
            Else
                WarningText = StringTable.ReadString(946264)
                StandardDeviations(RowCursor) = 0.0
            End If
            ' Each Rotation entry in column j is divided by the square root of
            ' CovarianceScratch(j, j); a diagonal of 4 halves that column, giving the rotated item
            ' block a unit diagonal.
            For ColumnPointer = 1 To TotalItems
                Rotation(RowCursor, ColumnPointer) = Rotation(RowCursor, ColumnPointer) * (1.0 / Math.Sqrt(CovarianceScratch(ColumnPointer, ColumnPointer)))
            Next
        Next
        ' Multiplies the factor block by the factor-by-item block, FactorCount rows by TotalItems
        ' columns; the next loops carry it through the rescaled Rotation and divide each column by
        ' its standard deviation.
        For RowCursor = 1 To FactorCount
            For ColumnPointer = 1 To TotalItems
                InnerIndex = ColumnPointer + FactorCount
                ScaledMatrix(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To FactorCount
                    ScaledMatrix(RowCursor, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer) + (ReducedMatrix(RowCursor, InnerCursor) * ReducedMatrix(InnerCursor, InnerIndex))
                Next
            Next
        Next
        ChartHelpers.PollForCancel()
        For RowCursor = 1 To FactorCount
            For ColumnPointer = 1 To TotalItems
                CovarianceScratch(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To TotalItems
                    CovarianceScratch(RowCursor, ColumnPointer) = CovarianceScratch(RowCursor, ColumnPointer) + (ScaledMatrix(RowCursor, InnerCursor) * Rotation(InnerCursor, ColumnPointer))
                Next
            Next
        Next
        For RowCursor = 1 To FactorCount
            For ColumnPointer = 1 To TotalItems
                If StandardDeviations(ColumnPointer) <> 0 Then
                    CovarianceScratch(RowCursor, ColumnPointer) = CovarianceScratch(RowCursor, ColumnPointer) / StandardDeviations(ColumnPointer)
                Else
                    CovarianceScratch(RowCursor, ColumnPointer) = 0.0
                End If
            Next
        Next
        Call MatrixPrintHelpers.InvertWithDeterminant(ReducedMatrix, FactorCount, ErrorCode, Tolerance)
        ' Only RetainedFactors columns are produced. Each factor row of CovarianceMatrix gets the
        ' plain product in columns 1 to RetainedFactors and the product times the standard
        ' deviation in the next RetainedFactors columns; with RetainedFactors 3, columns 4 to 6
        ' hold the multiplied copy.
        For RowCursor = 1 To FactorCount
            For ColumnPointer = 1 To RetainedFactors
                ScaledMatrix(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To FactorCount
                    ScaledMatrix(RowCursor, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer) + (ReducedMatrix(RowCursor, InnerCursor) * CovarianceScratch(InnerCursor, ColumnPointer))
                Next
                CovarianceMatrix(RowCursor, ColumnPointer + RetainedFactors) = ScaledMatrix(RowCursor, ColumnPointer) * StandardDeviations(ColumnPointer)
                CovarianceMatrix(RowCursor, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer)
            Next
        Next
        ChartHelpers.PollForCancel()
        ' Sums squares down the FactorCount rows of each column; after dividing by FactorCount,
        ' entries 1, 2, 2 give 9 / 3 = 3, and an eigenvalue of 0.5 makes WeightedScores 1.5.
        For RowCursor = 1 To TotalItems
            ColumnTotals(RowCursor) = 0.0
            For ColumnPointer = 1 To FactorCount
                ColumnTotals(RowCursor) = ColumnTotals(RowCursor) + (ScaledMatrix(ColumnPointer, RowCursor) * ScaledMatrix(ColumnPointer, RowCursor))
            Next
        Next
        ScaleFactor = FactorCount
        For RowCursor = 1 To TotalItems
            ColumnTotals(RowCursor) = ColumnTotals(RowCursor) / ScaleFactor
            WeightedScores(RowCursor) = ColumnTotals(RowCursor) * Eigenvalues(RowCursor)
        Next
        ' Multiplies the item block by the rescaled Rotation, TotalItems square.
        For RowCursor = 1 To TotalItems
            PairedRow = RowCursor + FactorCount
            For ColumnPointer = 1 To TotalItems
                ScaledMatrix(RowCursor, ColumnPointer) = 0.0
                For InnerCursor = 1 To TotalItems
                    ShiftedRow = InnerCursor + FactorCount
                    ScaledMatrix(RowCursor, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer) + (ReducedMatrix(PairedRow, ShiftedRow) * Rotation(InnerCursor, ColumnPointer))
                Next
            Next
        Next
        ChartHelpers.PollForCancel()
        ' Item rows sit below the factor rows at PairedRow with the layout mirrored: the
        ' standard-deviation product goes in columns 1 to RetainedFactors and the plain value in
        ' the next RetainedFactors columns.
        For RowCursor = 1 To TotalItems
            PairedRow = RowCursor + FactorCount
            For ColumnPointer = 1 To RetainedFactors
                InnerIndex = ColumnPointer + RetainedFactors
                CovarianceMatrix(PairedRow, InnerIndex) = ScaledMatrix(RowCursor, ColumnPointer)
                CovarianceMatrix(PairedRow, ColumnPointer) = ScaledMatrix(RowCursor, ColumnPointer) * StandardDeviations(ColumnPointer)
            Next
        Next
        SampleSize = TotalItems
        ' ColumnNorms is each column's mean square over TotalItems rows, and ScaledValues weights
        ' it by the matching eigenvalue, as WeightedScores does above.
        For RowCursor = 1 To TotalItems
            ColumnNorms(RowCursor) = 0.0
            For ColumnPointer = 1 To TotalItems
                ColumnNorms(RowCursor) = ColumnNorms(RowCursor) + (ScaledMatrix(ColumnPointer, RowCursor) * ScaledMatrix(ColumnPointer, RowCursor))
            Next
        Next
        ChartHelpers.PollForCancel()
        For RowCursor = 1 To TotalItems
            ColumnNorms(RowCursor) = ColumnNorms(RowCursor) / SampleSize
            CoefficientVector(RowCursor) = ColumnNorms(RowCursor)
            ScaledValues(RowCursor) = ColumnNorms(RowCursor) * Eigenvalues(RowCursor)
        Next
        ' Filled backward from a sentinel of 1, each entry becomes the product of one minus every
        ' eigenvalue from its index to TotalItems; with eigenvalues 0.5 and 0.2 the entries are
        ' 0.4, 0.8, 1.
        CoefficientVector(TotalItems + 1) = 1.0
        For RowCursor = TotalItems To 1 Step -1
            CoefficientVector(RowCursor) = CoefficientVector(RowCursor + 1) * (1.0 - Eigenvalues(RowCursor))
        Next
        ' GroupCount is capped at RetainedFactors and never raised.
        If RetainedFactors < GroupCount Then
            GroupCount = RetainedFactors
        End If
        ' Reached only when the first inversion reported a nonzero ErrorCode.
        IsComputed = 1
    End Sub

End Class
End Namespace
