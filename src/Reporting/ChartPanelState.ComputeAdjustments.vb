' Computes comparable-entry adjustments and writes a report header. ComputeAdjustments measures
' each entry in _compDataEntries against the subject entry Components(SheetIndex), fixes an order
' for the entries, and builds a chain of adjusted sale prices: a time adjustment first, then one
' step per adjustment row. From the final prices it fills _residualsArray with four candidate
' values and stores the one picked by _marker. Results pass between the steps only through shared
' class fields, so the order of the three phases must be kept. WriteReportHeader sets the report
' title, sends two report calls and then flags the panel as initialized.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState

    Private Sub ComputeAdjustments()
        Dim divisor As Double

        If _activeCount > _maxComparables Then
            _activeCount = _maxComparables
        End If
        ' Mode 0 caps the shown count at the number of comparables; any other mode shows and
        ' averages exactly _maxRecords entries.
        If _adjustmentMode = 0 Then
            If _displayCount > _maxComparables Then
                _displayCount = _maxComparables
            End If
        Else
            _displayCount = _maxRecords
            _averageCount = _maxRecords
        End If

        ' ReDim clears these arrays, so the sums into slots 3 and 4 below start from zero; slot 0
        ' is never used.
        ReDim _euclideanDistances(_maxComparables)
        ReDim _minkowskiDistances(_maxComparables)
        ReDim _residualsArray(4)
        For _currentIndex = 1 To _maxComparables
            With _compDataEntries(_currentIndex)

                ' These fields are accumulators, so they are reset on every run before the row
                ' loop adds to them.
                .AbsDollarAdj = 0
                .DistanceEucl = 0
                .DistanceMink = 0
                ReDim .SalePriceAdj(_adjustmentSteps)
                ReDim .Adj(_adjustmentSteps)

                For RowIndex = 1 To LastRowIndex

                    ' A row's Offset scales its difference only when positive; otherwise the
                    ' divisor is 1, which avoids dividing by zero. Example: XSim 120 against the
                    ' subject's 100 with Offset 10 gives 2, which adds 4 × Spacing / _opacity.
                    If Records(RowIndex).Offset > 0 Then
                        divisor = Records(RowIndex).Offset
                    Else
                        divisor = 1
                    End If
                    If HasDates <> 0 Then
                        ' When dates are present, the last row is compared with EndDate instead of
                        ' with the subject's value.
                        If RowIndex = LastRowIndex Then '(SSV)
                            _difference = (.XSim(RowIndex) - EndDate) / divisor
                        Else
                            _difference = (.XSim(RowIndex) - Components(SheetIndex).XSim(RowIndex)) / divisor
                        End If
                    Else
                        _difference = (.XSim(RowIndex) - Components(SheetIndex).XSim(RowIndex)) / divisor
                    End If
                    .DistanceEucl = .DistanceEucl + _difference * _difference * Records(RowIndex).Spacing / _opacity
                    ' The second distance is relative to the subject's own value. Example: |120 −
                    ' 100| / 100 = 0.2, weighted by Spacing / _opacity.
                    If Components(SheetIndex).XSim(RowIndex) > 0 Then
                        divisor = Components(SheetIndex).XSim(RowIndex)
                    Else
                        divisor = 1
                    End If
                    _difference = Math.Abs(.XSim(RowIndex) - Components(SheetIndex).XSim(RowIndex)) / divisor
                    .DistanceMink = .DistanceMink + _difference * Records(RowIndex).Spacing / _opacity
                Next RowIndex
                ' The square root is taken only once all rows are summed.
                .DistanceEucl = Math.Sqrt(.DistanceEucl)
                _euclideanDistances(_currentIndex) = .DistanceEucl
                _minkowskiDistances(_currentIndex) = .DistanceMink
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                    ' OutputMode 0 stores the Euclidean distance and 1 stores the other distance
                    ' ×100. Any other mode stores percent closeness to _baseDistance, for example
                    ' (4 − 1) / 4 × 100 = 75, and stores nothing when _baseDistance is not
                    ' positive.
                    Select Case OutputMode
                        Case 0
                            ProcDataHelpers.StoreDouble(.DistanceEucl, .Row, 1, 0)
                        Case 1
                            ProcDataHelpers.StoreDouble(100 * .DistanceMink, .Row, 1, 0)
                        Case Else
                            If _baseDistance > 0 Then
                                ProcDataHelpers.StoreDouble((_baseDistance - .DistanceEucl) / _baseDistance * 100, .Row, 1, 0)
                            End If
                    End Select
                End If
            End With
        Next _currentIndex

        ' Mode 0 orders the entries by the distance that matches OutputMode. Mode 2 places each
        ' entry at the position of the field name that equals its OrderLabel. Other modes copy
        ' _indexArray. In both non-zero modes, extra entries follow after _maxRecords.
        ReDim _orderArray(_maxComparables)
        If _adjustmentMode = 0 Then
            If OutputMode = 0 Or OutputMode = 2 Then
                ArraySorter.ArgSortDoubles(_maxComparables, _euclideanDistances, _orderArray)
            Else
                ArraySorter.ArgSortDoubles(_maxComparables, _minkowskiDistances, _orderArray)
            End If
        Else
            If _adjustmentMode = 2 Then
                For _currentIndex = 1 To _maxRecords
                    For RowIndex = 1 To _fontWeight
                        If _compDataEntries(_indexArray(_currentIndex)).OrderLabel = _fieldNames(RowIndex) Then
                            _orderArray(RowIndex) = _indexArray(_currentIndex)
                        End If
                    Next RowIndex
                Next _currentIndex
            Else
                For _currentIndex = 1 To _maxRecords
                    _orderArray(_currentIndex) = _indexArray(_currentIndex)
                Next _currentIndex
            End If
            If _extraCount > 0 Then 'redo entered comps
                For _currentIndex = 1 To _extraCount
                    _orderArray(_currentIndex + _maxRecords) = _countArray(_currentIndex)
                Next _currentIndex
            End If
        End If

        For CurrentRow = 0 To _adjustmentSteps
            If CurrentRow = 0 Then 'this is a series of sales prices which is adjusted for time relative to the subject property date of valuation
                For _currentIndex = 1 To _maxComparables
                    With _compDataEntries(_orderArray(_currentIndex))
                        If .Days <> 0 And EndDate <> 0 Then
                            ' The day difference becomes months using an average month of 30.4375
                            ' days. Example: −304.375 days gives −10 months; with a rate of 0.005
                            ' the price rises by 5%, and Adj holds that dollar change.
                            _threshold = (.Days - EndDate) / 30.4375 'Months
                            .SalePriceAdj(0) = .SalePrice * (1 - _threshold * _monthlyRate)
                            .Adj(0) = .SalePriceAdj(0) - .SalePrice

                            .AbsDollarAdj = .AbsDollarAdj + Math.Abs(.Adj(0))
                        Else
                            .SalePriceAdj(0) = .SalePrice
                            .Adj(0) = 0
                        End If
                    End With
                Next _currentIndex
            Else 'Hedonic regression adjustments
                For _currentIndex = 1 To _maxComparables
                    With _compDataEntries(_orderArray(_currentIndex))
                        ' The difference is the subject's value minus the comparable's, so a
                        ' comparable that is lower on this row is adjusted upward when ScaleFactor
                        ' is positive.
                        _ratio = Components(SheetIndex).X(CurrentRow) - _compDataEntries(_orderArray(_currentIndex)).X(CurrentRow)
                        ' Precision 0 gives a fixed dollar amount per unit. Otherwise ScaleFactor
                        ' is a percent per unit applied to the previous step's price: ScaleFactor
                        ' 2 and a difference of 3 give 0.06 × that price.
                        If _adjustments(CurrentRow).Precision = 0 Then
                            .Adj(CurrentRow) = _adjustments(CurrentRow).ScaleFactor * _ratio
                        Else 'Log
                            _meanValue = _adjustments(CurrentRow).ScaleFactor / 100 * _ratio
                            .Adj(CurrentRow) = _meanValue * .SalePriceAdj(CurrentRow - 1)
                        End If
                        ' Each step builds on the one before, so the rows must be processed in
                        ' increasing order.
                        .SalePriceAdj(CurrentRow) = .SalePriceAdj(CurrentRow - 1) + .Adj(CurrentRow)

                        ' Gross adjustment: the absolute amounts are summed, so adjustments in
                        ' opposite directions do not cancel.
                        .AbsDollarAdj = .AbsDollarAdj + Math.Abs(.Adj(CurrentRow))
                    End With
                Next _currentIndex
            End If
        Next CurrentRow


        ' Slot 1 holds the final price of the entry placed first.
        _residualsArray(1) = _compDataEntries(_orderArray(1)).SalePriceAdj(_adjustmentSteps)

        ' _groupCount tracks the position of the entry with the smallest gross adjustment. Because
        ' the test is strict, a tie keeps the earlier position.
        _groupCount = 1
        _minAbsAdjustment = _compDataEntries(_orderArray(1)).AbsDollarAdj
        _scaleX = 0
        _scaleY = 0
        For _currentIndex = 1 To _maxComparables
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(3) Then
                ProcDataHelpers.StoreDouble(_compDataEntries(_orderArray(_currentIndex)).SalePriceAdj(_adjustmentSteps), _compDataEntries(_orderArray(_currentIndex)).Row, 3, 0)
            End If
            If _compDataEntries(_orderArray(_currentIndex)).AbsDollarAdj < _minAbsAdjustment Then
                _minAbsAdjustment = _compDataEntries(_orderArray(_currentIndex)).AbsDollarAdj
                _groupCount = _currentIndex
            End If
            ' Only the first _averageCount ordered entries feed the simple average (slot 3) and
            ' the weighted average (slot 4).
            If (_currentIndex <= _averageCount) Then
                If GlobalSettings.CurrentProcDataStorage.ItemIsActive(4) Then
                    ProcDataHelpers.StoreDouble(_compDataEntries(_orderArray(_currentIndex)).SalePriceAdj(_adjustmentSteps), _compDataEntries(_orderArray(_currentIndex)).Row, 4, 0)
                End If
                _residualsArray(3) = _residualsArray(3) + _compDataEntries(_orderArray(_currentIndex)).SalePriceAdj(_adjustmentSteps)

                If OutputMode = 0 Or OutputMode = 2 Then
                    ' The weight is percent closeness to _maxDistance. Example: a distance of 2
                    ' against a maximum of 5 gives 60. Entries beyond the maximum are clamped to 0
                    ' below.
                    _difference = (_maxDistance - _compDataEntries(_orderArray(_currentIndex)).DistanceEucl) / _maxDistance * 100
                Else
                    _difference = (_maxDistance - _compDataEntries(_orderArray(_currentIndex)).DistanceMink) / _maxDistance * 100
                End If

                If _difference < 0 Then 'must be greater than the greatest distance from the subject property
                    _difference = 0
                End If

                _scaleX = _scaleX + _difference
                _residualsArray(4) = _residualsArray(4) + _difference * _compDataEntries(_orderArray(_currentIndex)).SalePriceAdj(_adjustmentSteps)
            End If
        Next _currentIndex
        _residualsArray(2) = _compDataEntries(_orderArray(_groupCount)).SalePriceAdj(_adjustmentSteps)
        ' Divides by the number of entries that actually contributed to the sum.
        _residualsArray(3) = _residualsArray(3) / Math.Min(_averageCount, _maxComparables)
        ' When every weight is 0, the weighted sum is also 0, so slot 4 is left at 0.
        If (_scaleX > 0) Then
            _residualsArray(4) = _residualsArray(4) / _scaleX
        End If
        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
            ' _marker selects which candidate is stored; for example, 0 stores slot 1, the
            ' first-ordered entry's price.
            ProcDataHelpers.StoreDouble(_residualsArray(_marker + 1), Components(SheetIndex).Row, 2, 0)
        End If

    End Sub

    Private Sub WriteReportHeader()
        ' With more than one label, the subject's first label is added to the title.
        If LabelCount > 1 Then
            TitleText = StringTable.ReadString(1372185) & Components(SheetIndex).Label(0)
        Else
            TitleText = StringTable.ReadString(755327)
        End If
        AutoReportModule.SetReportTitleOnly(TitleText, 0, ReportHandle)
        AutoReportModule.Invoke(StringTable.ReadString(1372262), 0, StringTable.ReadString(1372262), 0, ReportHandle)
        AutoReportModule.Invoke(StringTable.ReadString(374969), 0, StringTable.ReadString(689160), 0, ReportHandle)
        ' Set only after the title and both report calls have been issued.
        IsInitialized = 1
    End Sub

End Class
End Namespace
