' Fits point configurations for a range of dimension counts and keeps the one whose count equals
' Cell. RunClustering clamps the counts, sizes the shared arrays, lists the sample values in
' Pivots order and counts their ties, then for each count seeds Errors (dimension by row), calls
' RunOptimization2 and records its Inset and _stopCode. NormalizeColumns and ComputeDistances2 act
' on the same Errors, Generation and XValues fields.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalyzer

    Private Sub RunClustering()

        ' No count may exceed the row count: with 5 rows and Sequence 8, Sequence becomes 5, and a
        ' Revision of 6 then drops to 5 too.
        If Sequence > _rowCount Then
            Sequence = _rowCount
        End If
        If Revision > Sequence Then
            Revision = Sequence
        End If
        ' The chosen dimension count lies within the fitted range, so its solution is saved.
        If Cell > Sequence Then
            Cell = Sequence
        End If
        Generation = Sequence

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1206298))

        'Starting configuration
        If _randomMode = 1 Then
            BuildDistanceKernel()
        Else
            ' Mode 1 is not reseeded in the loop below, so only the other modes need a fresh
            ' Errors here.
            ReDim Errors(Generation, _rowCount)
        End If

        Generation = Sequence
        ReDim XValues(Style)
        ReDim Groups(Style)
        ReDim Offsets(Style)
        ReDim Pixels(Generation, _rowCount)
        ReDim Jitter(Generation, _rowCount)
        ReDim Markers(Style)
        ReDim Ordinals(10)
        ReDim Order(10)

        RankValues()

        ' YValues(k) pairs with XValues(k), since ComputeDistances2 fills XValues in the same
        ' Pivots order.
        ReDim YValues(Style)
        For GridLines = 1 To Style
            YValues(GridLines) = _sampleValues(Pivots(GridLines))
        Next

        'Count the tied values
        For _iIndex = 1 To Style
            Markers(_iIndex) = 1
        Next

        ' Markers(i) becomes the length of the run of equal values starting at i. For 3,3,5,5 it
        ' ends as 2,1,2,1: the loop stops once j passes Style, so later entries keep their 1.
        _iIndex = 1
        _jIndex = 2
        Do
            If YValues(_iIndex) = YValues(_jIndex) Then
                Markers(_iIndex) = Markers(_iIndex) + 1
                _jIndex = _jIndex + 1
                If _jIndex > Style Then
                    Exit Do
                End If
            Else
                _iIndex = _iIndex + 1
                If _iIndex = Style Then
                    Exit Do
                End If
                _jIndex = _iIndex + 1
            End If
        Loop

        ReDim Ramp(_rowCount)
        ReDim Indices(_rowCount)
        ReDim Coefficients(_rowCount)

        'Fit each number of dimensions
        For Tile = Revision To Sequence
            Generation = Tile
            ChartHelpers.PollForCancel()

            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    If _randomMode = 0 Then
                        ' Each coordinate is a drawn magnitude whose sign is then flipped with
                        ' even odds.
                        Errors(_iIndex, _jIndex) = TextBuilder.NextDouble()
                        If TextBuilder.NextDouble() > 0.5 Then
                            Errors(_iIndex, _jIndex) = -Errors(_iIndex, _jIndex)
                        End If
                    End If
                Next
            Next

            RunOptimization2()

            'Save the chosen solution
            If Tile = Cell Then
                ' Errors is overwritten at every later count, so the chosen solution is copied out
                ' here and restored after the loop.
                ReDim Stencil(Tile, _rowCount)
                ReDim Thresholds(Style)
                For _iIndex = 1 To Style
                    Thresholds(_iIndex) = XValues(_iIndex)
                Next
                For _iIndex = 1 To Tile
                    For _jIndex = 1 To _rowCount
                        Stencil(_iIndex, _jIndex) = Errors(_iIndex, _jIndex)
                    Next
                Next
            End If

            ' Both arrays are indexed by dimension count, keeping what RunOptimization2 left for
            ' each fit.
            Ramp(Generation) = Inset
            Indices(Generation) = _stopCode
        Next

        'Restore the chosen solution
        Tile = Cell
        For _iIndex = 1 To Tile
            For _jIndex = 1 To _rowCount
                Errors(_iIndex, _jIndex) = Stencil(_iIndex, _jIndex)
            Next
        Next

    End Sub

    Private Sub NormalizeColumns()

        ' Precision counts the calls.
        Precision = Precision + 1
        Roll = 0

        'Center each dimension
        For _iIndex = 1 To Generation
            Yaw = 0
            For _jIndex = 1 To _rowCount
                Yaw += Errors(_iIndex, _jIndex)
            Next
            ' Yaw is the mean of one dimension, and Roll sums squares over all dimensions after
            ' centering.
            Yaw /= _rowCount
            For _jIndex = 1 To _rowCount
                Errors(_iIndex, _jIndex) = Errors(_iIndex, _jIndex) - Yaw
                Roll += Errors(_iIndex, _jIndex) * Errors(_iIndex, _jIndex)
            Next
        Next

        'Scale to unit length
        If Roll > 0 Then
            Roll = Math.Sqrt(1 / Roll)
            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    Errors(_iIndex, _jIndex) = Roll * Errors(_iIndex, _jIndex)
                Next
            Next
        End If

    End Sub

    Private Sub ComputeDistances2()

        _sampleCount = 0
        _variableCount = 0

        For _jIndex = 1 To Style
            ' The Pivots entry picks the two rows whose distance is measured.
            LineWidth = Colors(Pivots(_jIndex))
            MarkerSize = Steps(Pivots(_jIndex))

            'Euclidean distance between the two points
            Tension = 0
            For _iIndex = 1 To Generation
                MinValue = Errors(_iIndex, LineWidth) - Errors(_iIndex, MarkerSize)
                Tension += MinValue * MinValue
            Next
            Tension = Math.Sqrt(Tension)
            XValues(_jIndex) = Tension

            'Count the distances that keep their order
            If _jIndex > 1 Then
                If XValues(_jIndex) >= XValues(_jIndex - 1) Then
                    _sampleCount = _sampleCount + 1
                End If
                _variableCount = _variableCount + 1
            End If
        Next

    End Sub

End Class
End Namespace
