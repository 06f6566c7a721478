' Performs classical multidimensional scaling on pairwise distances and runs an iterative
' refinement loop. BuildDistanceKernel turns the packed upper-triangle distances in _sampleValues
' into a double-centred matrix and eigen-decomposes it. ComputeColumnBounds then derives point
' coordinates, and ComputeDistances3 rebuilds the pairwise distances for a given number of
' dimensions. RunOptimization2 repeats update passes until it sets a stop code, and it reads
' Errors, which BuildDistanceKernel allocates and ComputeColumnBounds fills. Loop counters are
' shared class fields, so none of these methods may be called inside another's i/j loops.
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer

    Private Sub RunOptimization2()
        ' The code stays 0 unless a test ends the loop: 1 when Width is 0 after RunOptimization, 2
        ' when Zoom is at or below Ratio, 3 when Brightness is at or below Bias, 4 when the change
        ' is at or below Amplitude, and 5 when the pass limit is reached.
        _stopCode = 0

        Top = 1
        Height = 1
        NormalizeColumns()
        Do
            ChartHelpers.PollForCancel()
            ComputeNorms()
            If _variableCount > 0 Then
                ' The guard gives 0 instead of a division by zero; for example, 30 samples over 6
                ' variables gives 500.
                Scale = 100.0# * _sampleCount / _variableCount
            Else
                Scale = 0.0#
            End If
            If Pitch > 0 Then
                Inset = Momentum / Pitch
            Else
                Inset = 0.0#
            End If
            ApplyGradientUpdate()
            ' Zoom becomes the root of the sum of squares of Pixels over the first Generation
            ' rows; for example, entries 3 and 4 give 5.
            Zoom = 0.0#
            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    Zoom = Zoom + Pixels(_iIndex, _jIndex) * Pixels(_iIndex, _jIndex)
                Next
            Next
            Zoom = System.Math.Sqrt(Zoom)
            Coefficients(Tile) = Scale
            Height = Height + 1
            Precision = 0
            If Zoom <= Ratio Then
                _stopCode = 2
                Exit Do
            End If
            RunOptimization()
            If Width = 0 Then
                _stopCode = 1
                Exit Do
            End If
            ' This measures the change from the previous Inset (Momentum / Pitch on the first
            ' pass) to the new Brightness.
            PanelHeight = System.Math.Abs(Inset - Brightness)
            Inset = Brightness
            If Inset <= Bias Then
                _stopCode = 3
                Exit Do
            End If
            If PanelHeight <= Amplitude Then
                _stopCode = 4
                Exit Do
            End If
            ' Top is raised before the checks, so the first note is written when Top reaches 5,
            ' and the loop stops once Top exceeds Kind.
            Top = Top + 1
            If Top Mod 5 = 0 Then
                With _panel

                    Call StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1206277) + CStr(Tile) + CStr(Top))
                End With
            End If

            If Top > Kind Then
                _stopCode = 5
                Exit Do
            End If
        Loop

        ' Errors is indexed by dimension first and point second, so this sums the squared
        ' coordinates of the first Generation dimensions.
        Exponent = 0.0#
        For _jIndex = 1 To _rowCount
            For _iIndex = 1 To Generation
                Exponent = Exponent + Errors(_iIndex, _jIndex) * Errors(_iIndex, _jIndex)
            Next
        Next
        ChartHelpers.PollForCancel()
    End Sub

    Private Sub BuildDistanceKernel()
        ' Row 0 and column 0 collect sums, later means, so the real entries use indices 1 to
        ' _rowCount.
        _laplacianMatrix = New Double(_rowCount, _rowCount) {}
        _diagonalVector = New Double(_rowCount - 1 + 1) {}
        _eigenValues = New Double(_rowCount - 1 + 1) {}
        _eigenVectors = New Double(_rowCount, _rowCount) {}
        Errors = New Double(_rowCount, _rowCount) {}
        _shrinkageConstant = -0.5

        ' Pairs are visited in the packing order of _sampleValues; for 3 rows, (1,2), (1,3) and
        ' (2,3) are pairs 1, 2 and 3.
        _pairIndex = 0
        For _iIndex = 1 To _rowCount - 1
            For _jIndex = _iIndex + 1 To _rowCount
                _pairIndex = _pairIndex + 1
                ' A distance of 2 gives -2, and diagonal entries stay 0.
                OffsetX = _shrinkageConstant * _sampleValues(_pairIndex) * _sampleValues(_pairIndex)
                _laplacianMatrix(_iIndex, _jIndex) = OffsetX
                _laplacianMatrix(_jIndex, _iIndex) = OffsetX
                _laplacianMatrix(_jIndex, 0) = _laplacianMatrix(_jIndex, 0) + OffsetX
                _laplacianMatrix(_iIndex, 0) = _laplacianMatrix(_iIndex, 0) + OffsetX
                _laplacianMatrix(0, _jIndex) = _laplacianMatrix(0, _jIndex) + OffsetX
                _laplacianMatrix(0, _iIndex) = _laplacianMatrix(0, _iIndex) + OffsetX
                ' Each pair stands for both (i,j) and (j,i), so the corner ends as the sum over
                ' the whole symmetric matrix.
                _laplacianMatrix(0, 0) = _laplacianMatrix(0, 0) + OffsetX + OffsetX

            Next
        Next
        ChartHelpers.PollForCancel()
        ' Dividing by n squared and by n turns these sums into the grand mean and the row and
        ' column means.
        _laplacianMatrix(0, 0) = _laplacianMatrix(0, 0) / _rowCount / _rowCount
        For _iIndex = 1 To _rowCount
            _laplacianMatrix(_iIndex, 0) = _laplacianMatrix(_iIndex, 0) / _rowCount
            _laplacianMatrix(0, _iIndex) = _laplacianMatrix(0, _iIndex) / _rowCount
        Next
        For _iIndex = 1 To _rowCount
            For _jIndex = 1 To _rowCount
                ' Double centring only reads row 0 and column 0, which this loop never writes.
                _laplacianMatrix(_iIndex, _jIndex) = _laplacianMatrix(_iIndex, _jIndex) - _laplacianMatrix(_iIndex, 0) - _laplacianMatrix(0, _jIndex) + _laplacianMatrix(0, 0)
            Next
        Next
        ' Because the parentheses pass _rowCount by value, the call cannot change it.
        MatrixPrintHelpers.EigenDecomposition((_rowCount), 1, _laplacianMatrix, _eigenValues, _eigenVectors)
        ChartHelpers.PollForCancel()
        ComputeColumnBounds()

        Deltas = New Double(_rowCount - 1 + 1) {}
        LabelCount = 1
        ' With LabelCount = 1, Deltas(k) collects the squared error between the original distances
        ' and the k-dimensional rebuilt distances.
        For Generation = 1 To _rowCount
            ComputeDistances3()
        Next
        ChartHelpers.PollForCancel()
        LabelCount = 0
        ' If Tile exceeds _rowCount, it is clamped, and Residuals keeps the full-dimension result
        ' from the last pass.
        Generation = Tile
        If Generation <= _rowCount Then
            ComputeDistances3()
        Else
            Tile = _rowCount
        End If
    End Sub

    Private Sub ComputeColumnBounds()
        Averages = New Double(_rowCount - 1 + 1) {}
        Sums = New Double(_rowCount - 1 + 1) {}
        ' These sentinels let the first comparison always replace them, so Averages ends as each
        ' column's minimum of _eigenVectors and Sums as its maximum.
        Decay = 1.7000000000000001E+308
        Frequency = 0.0#
        For _iIndex = 1 To _rowCount
            Frequency = Frequency + System.Math.Abs(_eigenValues(_iIndex))
            Averages(_iIndex) = Decay
            Sums(_iIndex) = -1.7000000000000001E+308
        Next
        ChartHelpers.PollForCancel()
        For _iIndex = 1 To _rowCount
            For _jIndex = 1 To _rowCount
                ' The coordinate is an eigenvector component scaled by the root of the absolute
                ' eigenvalue; Abs prevents NaN from negative eigenvalues.
                Errors(_iIndex, _jIndex) = _eigenVectors(_jIndex, _iIndex) * System.Math.Sqrt(System.Math.Abs(_eigenValues(_iIndex)))
                If _eigenVectors(_iIndex, _jIndex) < Averages(_jIndex) Then Averages(_jIndex) = _eigenVectors(_iIndex, _jIndex)
                If _eigenVectors(_iIndex, _jIndex) > Sums(_jIndex) Then Sums(_jIndex) = _eigenVectors(_iIndex, _jIndex)
            Next
        Next
    End Sub

    Private Sub ComputeDistances3()
        ' Indices run to the pair count n(n-1)/2, so Style must be at least that.
        Residuals = New Double(Style - 1 + 1) {}
        _pairIndex = 0
        For _iIndex = 1 To _rowCount - 1
            For _jIndex = _iIndex + 1 To _rowCount
                _pairIndex = _pairIndex + 1
                Deviation = 0.0#
                For Mode = 1 To Generation
                    Margin = _eigenVectors(_iIndex, Mode) - _eigenVectors(_jIndex, Mode)
                    ' Each mode adds its squared coordinate difference weighted by its eigenvalue,
                    ' and Abs below guards against a negative total.
                    Deviation = Deviation + Margin * Margin * _eigenValues(Mode)
                Next
                Residuals(_pairIndex) = System.Math.Sqrt(System.Math.Abs(Deviation))
                If LabelCount = 1 Then Deltas(Generation) = Deltas(Generation) + (Residuals(_pairIndex) - _sampleValues(_pairIndex)) * (Residuals(_pairIndex) - _sampleValues(_pairIndex))

            Next
        Next
        ChartHelpers.PollForCancel()
    End Sub

    Private Sub RankValues()
        Pivots = New Integer(Style - 1 + 1) {}
        ' Pivots receives the sort order of the first Style values of _sampleValues.
        ArraySorter.ArgSortDoubles(Style, _sampleValues, Pivots)
    End Sub

End Class
End Namespace
