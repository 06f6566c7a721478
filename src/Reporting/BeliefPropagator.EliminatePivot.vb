' Performs a sweep-style pivot on three parallel symmetric matrices stored in triangular form, and
' rebuilds the column and row index arrays used with them. EliminatePivot addresses each (row,
' column) pair through MatrixPrintHelpers.MapTriangularIndex, so all three matrices share one
' storage layout. It toggles a per-section flag and sets AdjustmentPending after each successful
' pivot. The ordering routines reallocate _columnMap and _rowHeights with ReDim, which drops their
' old contents. They fill from index 1 and leave slot 0 unused.
Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator
    Private Sub EliminatePivot()
        ' Zero means success; both early exits below set -1 and leave every matrix untouched.
        _plotLegendHeight = 0
        _innerIndex = SelectedSection
        MatrixPrintHelpers.MapTriangularIndex(_innerIndex, (_innerIndex), _bottomIndex, _topIndex)
        _intercept = CapacityMatrix(_bottomIndex, _topIndex)
        ' A pivot below GlobalSettings.ChartScale is rejected before any division, so a near-zero
        ' diagonal never reaches the 1/pivot steps.
        If _intercept < GlobalSettings.ChartScale Then
            _plotLegendHeight = -1
            Exit Sub
        End If
        _variance = FlowMatrix(_bottomIndex, _topIndex)
        _markerY = _inputMatrix(_bottomIndex, _topIndex)
        If _variance < GlobalSettings.ChartScale Then
            _plotLegendHeight = -1
            Exit Sub
        End If
        ' Divides the whole pivot row by its pivot first. Each later update then multiplies back
        ' by the pivot once. For a pivot of 4, a row entry of 2 and a column entry of 6, the
        ' update is 0.5 × 1.5 × 4 = 3, which equals 2·6/4.
        For SectionIndex = 1 To SectionCount
            MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _innerIndex, _pointCount, _seriesCount)
            CapacityMatrix(_pointCount, _seriesCount) = CapacityMatrix(_pointCount, _seriesCount) / _intercept
            FlowMatrix(_pointCount, _seriesCount) = FlowMatrix(_pointCount, _seriesCount) / _variance
            If _markerY > 0 Then
                _inputMatrix(_pointCount, _seriesCount) = _inputMatrix(_pointCount, _seriesCount) / _markerY
            End If
        Next SectionIndex

        For SectionIndex = 1 To SectionCount
            If SectionIndex <> _innerIndex Then
                MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _innerIndex, _pointCount, _seriesCount)
                _deviation = CapacityMatrix(_pointCount, _seriesCount)
                _threshold = FlowMatrix(_pointCount, _seriesCount)
                _tolerance = _inputMatrix(_pointCount, _seriesCount)
                ' Only one triangle is stored, so the sign of a mirrored element depends on
                ' whether the two sections have the same swept state; the flags decide when to
                ' negate.
                If (Not _activeFlags(_innerIndex) = _activeFlags(SectionIndex)) And _innerIndex < SectionIndex Then
                    _deviation = -_deviation
                    _threshold = -_threshold
                    _tolerance = -_tolerance
                End If
                ' Starting at SectionIndex touches only the stored upper triangle of each row,
                ' which covers every pair once.
                For _colIndex = SectionIndex To SectionCount
                    MatrixPrintHelpers.MapTriangularIndex(SectionIndex, _colIndex, _legendIndex, _labelFontSize)
                    If _colIndex <> _innerIndex Then
                        MatrixPrintHelpers.MapTriangularIndex(_colIndex, _innerIndex, _decimalDigits, _labelCount)
                        _yOffset = CapacityMatrix(_decimalDigits, _labelCount)
                        _scaleFactor = FlowMatrix(_decimalDigits, _labelCount)
                        _xOffset = _inputMatrix(_decimalDigits, _labelCount)
                        If _activeFlags(_innerIndex) <> _activeFlags(_colIndex) AndAlso _colIndex < _innerIndex Then
                            _yOffset = -_yOffset
                            _scaleFactor = -_scaleFactor
                            _xOffset = -_xOffset
                        End If
                        CapacityMatrix(_legendIndex, _labelFontSize) = CapacityMatrix(_legendIndex, _labelFontSize) - _deviation * _yOffset * _intercept
                        FlowMatrix(_legendIndex, _labelFontSize) = FlowMatrix(_legendIndex, _labelFontSize) - _threshold * _scaleFactor * _variance
                        _inputMatrix(_legendIndex, _labelFontSize) = _inputMatrix(_legendIndex, _labelFontSize) - _tolerance * _xOffset * _markerY
                    End If
                Next _colIndex
                ' Entries in the pivot column above the diagonal end with their sign flipped, as
                ' the sweep's sign convention requires.
                If SectionIndex < _innerIndex Then
                    CapacityMatrix(_pointCount, _seriesCount) = -CapacityMatrix(_pointCount, _seriesCount)
                    FlowMatrix(_pointCount, _seriesCount) = -FlowMatrix(_pointCount, _seriesCount)
                    _inputMatrix(_pointCount, _seriesCount) = -_inputMatrix(_pointCount, _seriesCount)
                End If
            End If
        Next SectionIndex

        CapacityMatrix(_bottomIndex, _topIndex) = 1.0# / _intercept
        FlowMatrix(_bottomIndex, _topIndex) = 1.0# / _variance
        _inputMatrix(_bottomIndex, _topIndex) = 1.0# / _markerY
        ' Flips the section between swept (1) and unswept (0), so sweeping it twice returns to the
        ' original flag.
        _activeFlags(_innerIndex) += 1
        If _activeFlags(_innerIndex) = 2 Then _activeFlags(_innerIndex) = 0
        AdjustmentPending = 1
    End Sub

    Private Sub CopyPermutation()
        ' Both arrays get ActiveCount entries copied straight from _indexMap, so columns and rows
        ' follow the same order.
        _columnCount = ActiveCount
        _columnOffset = ActiveCount
        ReDim _columnMap(_columnCount)
        ReDim _rowHeights(_columnOffset)
        For _columnIndex = 1 To _columnCount
            _columnMap(_columnIndex) = _indexMap(_columnIndex)
            _rowHeights(_columnIndex) = _indexMap(_columnIndex)
        Next _columnIndex
    End Sub

    Private Sub InitializeOrdering()
        ' Uses the existing _columnOffset and _columnCount as sizes. The column map becomes the
        ' identity, and rows copy _indexMap except the last slot, which is set to 0.
        ReDim _rowHeights(_columnOffset)
        ReDim _columnMap(_columnCount)
        For _columnIndex = 1 To _columnCount
            _columnMap(_columnIndex) = _columnIndex
        Next _columnIndex
        For LabelText = 1 To _columnOffset
            If LabelText < _columnOffset Then
                _rowHeights(LabelText) = _indexMap(LabelText)
            Else
                _rowHeights(LabelText) = 0
            End If
        Next LabelText
    End Sub

    Private Sub ResetOrdering()
        ' Same as InitializeOrdering, except every row slot, including the last, is taken from
        ' _indexMap.
        ReDim _rowHeights(_columnOffset)
        ReDim _columnMap(_columnCount)
        For _columnIndex = 1 To _columnCount
            _columnMap(_columnIndex) = _columnIndex
        Next _columnIndex
        For LabelText = 1 To _columnOffset
            _rowHeights(LabelText) = _indexMap(LabelText)
        Next LabelText
    End Sub

    Private Sub ResizeOrdering()
        ' Adds one extra slot to each dimension. The extra row slot is zeroed rather than read
        ' from _indexMap.
        _columnCount = GroupCount + 1
        _columnOffset = ActiveCount + 1
        ReDim _columnMap(_columnCount)
        ReDim _rowHeights(_columnOffset)
        For _columnIndex = 1 To _columnCount
            _columnMap(_columnIndex) = _columnIndex
        Next _columnIndex
        For LabelText = 1 To _columnOffset
            If LabelText < _columnOffset Then
                _rowHeights(LabelText) = _indexMap(LabelText)
            Else
                _rowHeights(LabelText) = 0
            End If
        Next LabelText
    End Sub

End Class
End Namespace
