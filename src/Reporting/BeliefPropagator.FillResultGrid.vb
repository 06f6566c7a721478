' Builds the object grid a report shows for one of the layouts numbered 1 to 12, chosen by
' TypeCode. FillResultGrid sizes _cellValues, calls PrepareResultGrid, then walks rows 1 to
' _columnOffset, putting a label in column 0 and one value in each column from 1 to _columnCount.
' Values come from matrices and index maps held in fields of the partial class: _rowHeights and
' _columnMap give row and column positions, and MatrixPrintHelpers.MapTriangularIndex turns a pair
' of positions into indices for the symmetric matrices. Loop counters and intermediate results are
' also fields, so they keep their last values after the call.
Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator
    ''' <summary>
    ''' Rows run from 0 to _columnOffset + 1 and columns from 0 to _columnCount; column 0 holds row
    ''' labels and this method writes data from row 2 down.
    ''' </summary>
    Private _cellValues As Object(,)

    Private Sub FillResultGrid()
        ' ReDim without Preserve drops any earlier grid. The column bound _columnCount + 1 - 1
        ' equals _columnCount, so data column k lands in grid column k.
        ReDim _cellValues(_columnOffset + 1, _columnCount + 1 - 1)
        PrepareResultGrid()
        ' Each LabelText fills grid row LabelText + 1, so this loop never writes grid rows 0 and
        ' 1.
        For LabelText = 1 To _columnOffset
            Select Case TypeCode
                Case 1, 2, 4, 5, 9
                    _currentLabel = SectionNames(_rowHeights(LabelText))
                ' In layouts 6 and 11 the final row is labelled _messages(44), and below it shows
                ' ElementCounts instead of matrix entries.
                Case 6, 11
                    If LabelText < _columnOffset Then
                        _currentLabel = SectionNames(_rowHeights(LabelText))
                    Else
                        _currentLabel = _messages(44)
                    End If
                ' Layouts 3, 7 and 8 shift by one: the first row takes _messages(3) and row k is
                ' labelled from _rowHeights(k - 1), matching the LabelText - 1 reads below.
                Case 3, 7, 8
                    If LabelText > 1 Then
                        _currentLabel = SectionNames(_rowHeights(LabelText - 1))
                    Else
                        _currentLabel = _messages(3)
                    End If
                Case 10
                    _currentLabel = GroupNames(LabelText)
                ' Layout 12 labels its last row with _messages(4), yet that row's values are still
                ' read from _cellFlags.
                Case 12
                    If LabelText < _columnOffset Then
                        _currentLabel = GroupNames(LabelText)
                    Else
                        _currentLabel = _messages(4)
                    End If
            End Select
            _cellValues(LabelText + 1, 0) = _currentLabel
            For _columnIndex = 1 To _columnCount
                Select Case TypeCode
                    ' Layouts 1 and 2 decide by grid position, not by mapped index. On and above
                    ' the diagonal the raw symmetric entry is shown, scaled; below it the entry is
                    ' divided by the square roots of both diagonal entries, e.g. 3 with diagonals
                    ' 9 and 4 gives 3 / 3 / 2 = 0.5.
                    Case 1, 2
                        If _columnIndex >= LabelText Then
                            ' The mapped row and column become the index pair that is then read
                            ' back from _cellCount and _cellIndex.
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _columnMap(_columnIndex), _cellCount, _cellIndex)
                            If TypeCode = 1 Then
                                _currentValue2 = _covariance(_cellCount, _cellIndex)
                                ' Layout 1 divides by _offset - 1, e.g. 10 / (6 - 1) = 2; layout 2
                                ' divides by _normalizer instead.
                                _currentValue2 /= _offset - 1
                            Else
                                _currentValue2 = _expectedMatrix(_cellCount, _cellIndex) / _normalizer
                            End If
                            _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2
                        Else
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _columnMap(_columnIndex), _cellCount, _cellIndex)
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _rowHeights(LabelText), _columnEnd, _columnStart)
                            MatrixPrintHelpers.MapTriangularIndex(_columnMap(_columnIndex), _columnMap(_columnIndex), _firstColumn, _rowStart)
                            If TypeCode = 1 Then
                                _currentValue2 = _covariance(_cellCount, _cellIndex)
                                _innerPadding = Math.Sqrt(_covariance(_columnEnd, _columnStart))
                                _labelWidth = Math.Sqrt(_covariance(_firstColumn, _rowStart))
                            Else
                                _currentValue2 = _expectedMatrix(_cellCount, _cellIndex)
                                _innerPadding = Math.Sqrt(_expectedMatrix(_columnEnd, _columnStart))
                                _labelWidth = Math.Sqrt(_expectedMatrix(_firstColumn, _rowStart))
                            End If

                            ' If either root is not above GlobalSettings.ChartScale the cell
                            ' becomes 0, so no division by a zero or tiny root happens; And
                            ' evaluates both comparisons.
                            If _innerPadding > GlobalSettings.ChartScale And _labelWidth > GlobalSettings.ChartScale Then
                                _currentValue2 = _currentValue2 / _innerPadding / _labelWidth
                            Else
                                _currentValue2 = 0
                            End If
                            ' Only the normalized cells go through ListSamples.FormatNumberValue;
                            ' the raw cells on and above the diagonal are stored as plain numbers.
                            _cellValues(LabelText + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_currentValue2, StringTable.ReadString(917582))
                        End If
                    Case 3
                        ' Row LabelText reads _matrix row LabelText - 1, so the first data row
                        ' shows _matrix row 0.
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_matrix(LabelText - 1, _columnIndex), StringTable.ReadString(917582))
                    Case 4
                        MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _rowHeights(LabelText), _cellCount, _cellIndex)
                        ' Each _matrix entry is multiplied by the square root of its row
                        ' variable's diagonal entry over _normalizer.
                        _currentValue2 = _matrix(LabelText, _columnIndex) * Math.Sqrt(_expectedMatrix(_cellCount, _cellIndex) / _normalizer)
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_currentValue2, StringTable.ReadString(917582))
                    Case 5
                        ' Layout 5 sums, over each active index k, the layout 4 scaled value of
                        ' _matrix(k, column) times the entry linking this row to k divided by the
                        ' roots of both diagonal entries.
                        _accumulator = 0
                        For _innerIndex = 1 To ActiveCount
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(_innerIndex), _rowHeights(_innerIndex), _cellCount, _cellIndex)
                            _rowNorm = _expectedMatrix(_cellCount, _cellIndex)
                            ' _rowNorm and _labelWidth both hold the diagonal entry of k: one
                            ' feeds the scaling, the other the normalization.
                            _labelWidth = _expectedMatrix(_cellCount, _cellIndex)
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _rowHeights(_innerIndex), _cellCount, _cellIndex)

                            _currentValue2 = _expectedMatrix(_cellCount, _cellIndex)
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _rowHeights(LabelText), _cellCount, _cellIndex)
                            _innerPadding = _expectedMatrix(_cellCount, _cellIndex)
                            _maxWeight = _matrix(_innerIndex, _columnIndex) * Math.Sqrt(_rowNorm / _normalizer)

                            _meanWeight = _currentValue2 / Math.Sqrt(_innerPadding * _labelWidth)

                            _accumulator = _accumulator + _maxWeight * _meanWeight
                        Next
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_accumulator, StringTable.ReadString(917582))
                    Case 6
                        ' The last column reads index 0 in place of a mapped column, and the last
                        ' row reads ElementCounts. With _columnOffset 3 and _columnCount 4, rows 1
                        ' and 2 come from _designMatrix, row 3 from ElementCounts, and column 4
                        ' from index 0.
                        If _columnIndex < _columnCount Then
                            If LabelText < _columnOffset Then
                                _currentValue2 = _designMatrix(_columnMap(_columnIndex), _rowHeights(LabelText))
                            Else
                                _currentValue2 = ElementCounts(_columnMap(_columnIndex))
                            End If
                        Else
                            If LabelText < _columnOffset Then
                                _currentValue2 = _designMatrix(0, _rowHeights(LabelText))
                            Else
                                _currentValue2 = ElementCounts(0)
                            End If
                        End If
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2

                    Case 7
                        ' Layouts 7 and 8 index their tables by mapped column first and mapped row
                        ' second, using LabelText - 1 as layout 3 does.
                        _currentValue2 = _coefficientsTable(_columnMap(_columnIndex), _rowHeights(LabelText - 1))
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2
                    Case 8
                        _currentValue2 = _gradientMatrix(_columnMap(_columnIndex), _rowHeights(LabelText - 1))
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2
                    Case 9
                        ' Layout 9 repeats the layout 1 and 2 pattern on _covariance minus
                        ' _expectedMatrix. Raw differences divided by _divisor go on and above the
                        ' diagonal; below it, differences are normalized by the roots of the
                        ' diagonal differences.
                        If _columnIndex >= LabelText Then
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _columnMap(_columnIndex), _cellCount, _cellIndex)
                            _currentValue2 = _covariance(_cellCount, _cellIndex) - _expectedMatrix(_cellCount, _cellIndex)
                            _currentValue2 /= _divisor
                            _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2
                        Else
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _columnMap(_columnIndex), _cellCount, _cellIndex)
                            MatrixPrintHelpers.MapTriangularIndex(_rowHeights(LabelText), _rowHeights(LabelText), _columnEnd, _columnStart)
                            MatrixPrintHelpers.MapTriangularIndex(_columnMap(_columnIndex), _columnMap(_columnIndex), _firstColumn, _rowStart)
                            _currentValue2 = _covariance(_cellCount, _cellIndex) - _expectedMatrix(_cellCount, _cellIndex)
                            _innerPadding = Math.Sqrt(_covariance(_columnEnd, _columnStart) - _expectedMatrix(_columnEnd, _columnStart))
                            _labelWidth = Math.Sqrt(_covariance(_firstColumn, _rowStart) - _expectedMatrix(_firstColumn, _rowStart))
                            If _innerPadding > GlobalSettings.ChartScale And _labelWidth > GlobalSettings.ChartScale Then
                                _currentValue2 = _currentValue2 / _innerPadding / _labelWidth
                            Else
                                _currentValue2 = 0
                            End If
                            _cellValues(LabelText + 1, _columnIndex + 1 - 1) = ListSamples.FormatNumberValue(_currentValue2, StringTable.ReadString(917582))
                        End If
                    Case 10
                        ' Layout 10 starts from _matrix row 0. For each active index it adds a
                        ' _designMatrix entry, picked through _indexMap, times the matching
                        ' _matrix row.
                        _currentValue2 = _matrix(0, _columnIndex)
                        For _innerIndex = 1 To ActiveCount
                            _currentValue2 = _currentValue2 + _designMatrix(_rowHeights(LabelText), _indexMap(_innerIndex)) * _matrix(_innerIndex, _columnIndex)
                        Next
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2
                    Case 11
                        ' Same structure as layout 6, reading _matrixU in place of _designMatrix.
                        If _columnIndex < _columnCount Then
                            If LabelText < _columnOffset Then
                                _currentValue2 = _matrixU(_columnMap(_columnIndex), _rowHeights(LabelText))
                            Else
                                _currentValue2 = ElementCounts(_columnMap(_columnIndex))
                            End If
                        Else
                            If LabelText < _columnOffset Then
                                _currentValue2 = _matrixU(0, _rowHeights(LabelText))
                            Else
                                _currentValue2 = ElementCounts(0)
                            End If
                        End If
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _currentValue2
                    Case 12
                        ' _cellFlags values are stored unformatted, indexed by mapped row, then by
                        ' mapped column.
                        _cellValues(LabelText + 1, _columnIndex + 1 - 1) = _cellFlags(_rowHeights(LabelText), _columnMap(_columnIndex))
                End Select
            Next
        Next
    End Sub

End Class
End Namespace
