' Writes a comparison grid into the report behind ReportHandle, one row at a time. Each row is
' built in a fresh 15-slot RowBuffer; slots 1 to 14 are passed to
' AutoReportModule.WriteFormattedValues. Columns 1 to 5 hold the row label and the subject, and
' every comparable whose RowMap entry is positive adds three more columns. Pass 0 of the
' CurrentRow loop writes the distance, sale price and label rows, plus an optional date row; later
' passes write one adjustment row each. Net, gross and final rows, an optional footer note, column
' formatting and a block layout chosen from _scrollOffset finish the report. The loop counters are
' class fields, so they keep their end values afterwards.
Namespace Reporting
    Partial Friend NotInheritable Class ChartPanelState

        ''' <summary>
        ''' The report is built in place on ReportHandle. The method returns nothing; all input
        ''' comes from class fields such as _compDataEntries, _orderArray, RowMap, _adjustments and
        ''' the formatting indexes.
        ''' </summary>
        Private Sub BuildSalesReport()
            ' IsInitialized is cleared first, so the first pass of the row loop below calls
            ' WriteHeader. Later passes call it only while the flag is still zero.
            IsInitialized = 0
            Dim valueIndex As Integer
            Dim headerValues(14) As Object
            headerValues(3) = StringTable.ReadString(1374616)
            headerValues(5) = StringTable.ReadString(1374616)
            valueIndex = 5
            Dim rateText As String
            For _currentIndex = 1 To _pageIndex
                If RowMap(_currentIndex) > 0 Then
                    valueIndex += 1
                    valueIndex += 1
                    headerValues(valueIndex) = StringTable.ReadString(1374649)
                    valueIndex += 1
                End If
            Next

            ' CurrentRow is a class field used as the counter. Pass 0 writes the fixed top rows.
            ' Passes 1 to _adjustmentSteps each write the row for _adjustments(CurrentRow). With
            ' _adjustmentSteps = 0, only the top rows are written before the summary rows.
            For CurrentRow = 0 To _adjustmentSteps
                If IsInitialized = 0 Then
                    WriteHeader()
                End If

                ' Distance row. Its label and value formula both depend on OutputMode: 0, 1, or
                ' any other value.
                If CurrentRow = 0 Then
                    ' Every row starts from a new array, so no cell carries over from the previous
                    ' row. Slot 0 is never filled or sent, and cells that no comparable reaches
                    ' stay Nothing.
                    RowBuffer = New Object(14) {}
                    Select Case OutputMode
                        Case 0
                            RowBuffer(1) = StringTable.ReadString(1374682)
                        Case 1
                            RowBuffer(1) = StringTable.ReadString(1374715)
                        Case Else
                            RowBuffer(1) = StringTable.ReadString(977155)
                    End Select
                    RowBuffer(2) = _sampleName
                    RowBuffer(3) = ""
                    RowBuffer(4) = _sampleName
                    RowBuffer(5) = ""
                    ' Comparable columns start at 6 and take three slots each: name, value,
                    ' adjustment. Since 5 + 3 × 3 = 14, at most three positive RowMap entries fit.
                    ' A fourth would move valueIndex past 14 and the array access would throw
                    ' IndexOutOfRangeException.
                    valueIndex = 5
                    For _currentIndex = 1 To _pageIndex
                        ' RowMap holds a position into _orderArray, which in turn selects the
                        ' entry in _compDataEntries. A zero or negative RowMap value skips that
                        ' slot, and the skipped slot takes no columns.
                        If RowMap(_currentIndex) > 0 Then
                            valueIndex += 1
                            RowBuffer(valueIndex) = _sampleName
                            Select Case OutputMode
                                Case 0
                                    ' Mode 0 shows the raw DistanceEucl, raised to 0 if negative.
                                    ' It is formatted with the column header picked by
                                    ' _euclidFormatIndex and has no suffix.
                                    _difference = _compDataEntries(_orderArray(RowMap(_currentIndex))).DistanceEucl
                                    If _difference < 0 Then
                                        _difference = 0
                                    End If
                                    valueIndex += 1
                                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_difference, GlobalSettings.ColumnHeaders(_euclidFormatIndex))
                                Case 1
                                    ' Mode 1 scales DistanceMink by 100 before clamping. The
                                    ' result gets the same suffix string (29421) used by the other
                                    ' percentage-style cells.
                                    _difference = _compDataEntries(_orderArray(RowMap(_currentIndex))).DistanceMink * 100
                                    If _difference < 0 Then
                                        _difference = 0
                                    End If
                                    valueIndex += 1
                                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_difference, GlobalSettings.ColumnHeaders(_euclidFormatIndex)) & StringTable.ReadString(29421)
                                Case Else
                                    ' Other modes show how far the entry's distance falls below
                                    ' _baseDistance, as a percentage of it. With _baseDistance 50
                                    ' and DistanceEucl 20, this gives (50 − 20) / 50 × 100 = 60. A
                                    ' distance above the base gives a negative value, which
                                    ' becomes 0.
                                    _difference = (_baseDistance - _compDataEntries(_orderArray(RowMap(_currentIndex))).DistanceEucl) / _baseDistance * 100
                                    If _difference < 0 Then
                                        _difference = 0
                                    End If
                                    valueIndex += 1
                                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_difference, GlobalSettings.ColumnHeaders(_endColumn)) & StringTable.ReadString(29421)
                            End Select
                            ' On the distance row, the third column of each comparable stays
                            ' empty.
                            valueIndex += 1
                            RowBuffer(valueIndex) = ""
                        End If
                    Next
                    ' Comparison binds tighter than And, so this reads _groupIndex And
                    ' (TickFontSize > 0). The title is set only when both are nonzero. Unlike the
                    ' later title checks, this one also depends on the tick font size.
                    If _groupIndex And GlobalSettings.TickFontSize > 0 Then
                        AutoReportModule.SetDefaultTitle(ReportHandle)
                    End If
                    ' Each of the fourteen cells is passed with the same value, 2. Cells left as
                    ' Nothing are passed as they are.
                    AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                        RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                        RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)
                End If

                If CurrentRow = 0 Then
                    RowBuffer = New Object(14) {}
                    ' Sale price row. Its label comes from LastRecord.Footer, and each comparable
                    ' shows SalePrice formatted with _formatText. No SetDefaultTitle call comes
                    ' before this row.
                    RowBuffer(1) = LastRecord.Footer
                    RowBuffer(2) = _sampleName
                    RowBuffer(3) = ""
                    RowBuffer(4) = _sampleName
                    RowBuffer(5) = ""
                    valueIndex = 5
                    For _currentIndex = 1 To _pageIndex
                        If RowMap(_currentIndex) > 0 Then
                            valueIndex += 1
                            RowBuffer(valueIndex) = _sampleName
                            valueIndex += 1
                            RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_compDataEntries(_orderArray(RowMap(_currentIndex))).SalePrice, _formatText)
                            valueIndex += 1
                            RowBuffer(valueIndex) = ""
                        End If
                    Next
                    AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                        RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                        RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)
                End If

                If CurrentRow = 0 Then
                    ' One row per item from 1 to _entryCount. _minDepth is a class field, so after
                    ' the loop it holds _entryCount + 1; with _entryCount = 0 no row is written.
                    For _minDepth = 1 To _entryCount
                        RowBuffer = New Object(14) {}
                        RowBuffer(1) = _compNodeList(_minDepth).Footer
                        RowBuffer(2) = _sampleName
                        RowBuffer(3) = ""
                        RowBuffer(4) = _sampleName
                        ' The subject's label for the same item index goes in column 5, next to
                        ' each comparable's label.
                        RowBuffer(5) = Components(SheetIndex).Label(_minDepth)
                        valueIndex = 5
                        For _currentIndex = 1 To _pageIndex
                            If RowMap(_currentIndex) > 0 Then
                                valueIndex += 1
                                RowBuffer(valueIndex) = _sampleName
                                valueIndex += 1
                                ' The comparable's label is prefixed with a fixed string from
                                ' StringTable.
                                RowBuffer(valueIndex) = StringTable.ReadString(984754) & _compDataEntries(_orderArray(RowMap(_currentIndex))).Label(_minDepth)
                                valueIndex += 1
                                RowBuffer(valueIndex) = ""
                            End If
                        Next
                        If _groupIndex <> 0 Then
                            AutoReportModule.SetDefaultTitle(ReportHandle)
                        End If
                        AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                            RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                            RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)
                    Next
                End If

                ' The rate and date row is written only when SubtitleFlag is 1, and only on pass
                ' 0. rateText and a new RowBuffer are still created on later passes, but those
                ' passes do not use them.
                If SubtitleFlag = 1 Then
                    rateText = CStr(_monthlyRate * 100)
                    RowBuffer = New Object(14) {}
                    If CurrentRow = 0 Then
                        RowBuffer(1) = StringTable.ReadString(1374744)
                        RowBuffer(2) = _sampleName
                        ' The suffix depends on the length of the rate text. Text of four
                        ' characters or fewer, such as "0.5", takes string 1374773; longer text,
                        ' such as "1.234", takes string 29421. CStr follows the current culture,
                        ' so the decimal separator counts toward the length.
                        If rateText.Length > 4 Then
                            RowBuffer(3) = CStr(_monthlyRate * 100) & StringTable.ReadString(29421)
                        Else
                            RowBuffer(3) = CStr(_monthlyRate * 100) & StringTable.ReadString(1374773)
                        End If
                        RowBuffer(4) = _sampleName
                        ' _minValue and each comparable's Days are OLE Automation date numbers.
                        ' Date.FromOADate converts them, and they are printed with DateFormat.
                        RowBuffer(5) = Date.FromOADate(_minValue).ToString(DateFormat)
                        valueIndex = 5
                        For _currentIndex = 1 To _pageIndex
                            If RowMap(_currentIndex) > 0 Then
                                valueIndex += 1
                                RowBuffer(valueIndex) = _sampleName
                                valueIndex += 1
                                RowBuffer(valueIndex) = Date.FromOADate(_compDataEntries(_orderArray(RowMap(_currentIndex))).Days).ToString(DateFormat)
                                valueIndex += 1
                                ' The adjustment column of this row shows Adj(0). Adjustment rows
                                ' from later passes read Adj(CurrentRow), so slot 0 belongs to
                                ' this row.
                                RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_compDataEntries(_orderArray(RowMap(_currentIndex))).Adj(0), _formatText)
                            End If
                        Next
                        If _groupIndex <> 0 Then
                            AutoReportModule.SetDefaultTitle(ReportHandle)
                        End If
                        AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                            RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                            RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)
                    End If
                End If

                ' Adjustment row for step CurrentRow. Its label, column 3 and value format all
                ' come from _adjustments(CurrentRow).
                If CurrentRow > 0 Then
                    RowBuffer = New Object(14) {}
                    RowBuffer(1) = _adjustments(CurrentRow).Footer
                    With _adjustments(CurrentRow)
                        RowBuffer(2) = _sampleName
                        ' A Precision of zero puts a prefix string before ScaleFactor. Any other
                        ' value appends the suffix string 29421 instead.
                        If .Precision = 0 Then
                            RowBuffer(3) = StringTable.ReadString(383243) & CStr(.ScaleFactor)
                        Else
                            RowBuffer(3) = CStr(.ScaleFactor) & StringTable.ReadString(29421)
                        End If
                        RowBuffer(4) = _sampleName
                        ' A Padding of zero prints the subject value through CStr. Otherwise
                        ' Padding − 1 picks the ColumnHeaders format, so Padding 3 uses
                        ' ColumnHeaders(2).
                        If .Padding = 0 Then
                            RowBuffer(5) = CStr(Components(SheetIndex).X(CurrentRow))
                        Else
                            RowBuffer(5) = ListSamples.FormatNumberValue(Components(SheetIndex).X(CurrentRow), GlobalSettings.ColumnHeaders(CInt(.Padding - 1)))
                        End If
                        valueIndex = 5
                        For _currentIndex = 1 To _pageIndex
                            If RowMap(_currentIndex) > 0 Then
                                valueIndex += 1
                                RowBuffer(valueIndex) = _sampleName
                                If .Padding = 0 Then
                                    valueIndex += 1
                                    ' Without a format, the comparable's X value is stored as is
                                    ' rather than converted to a string. This differs from how the
                                    ' subject's value is handled.
                                    RowBuffer(valueIndex) = _compDataEntries(_orderArray(RowMap(_currentIndex))).X(CurrentRow)
                                Else
                                    valueIndex += 1
                                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_compDataEntries(_orderArray(RowMap(_currentIndex))).X(CurrentRow), GlobalSettings.ColumnHeaders(CInt(.Padding - 1)))
                                End If
                                valueIndex += 1
                                ' The adjustment for this step comes from Adj(CurrentRow),
                                ' formatted like the other currency cells with _formatText.
                                RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_compDataEntries(_orderArray(RowMap(_currentIndex))).Adj(CurrentRow), _formatText)
                            End If
                        Next
                    End With
                    ' Among the adjustment rows, only the row for step 1 is preceded by
                    ' SetDefaultTitle.
                    If CurrentRow = 1 AndAlso _groupIndex <> 0 Then
                        AutoReportModule.SetDefaultTitle(ReportHandle)
                    End If
                    AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                        RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                        RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)
                End If
            Next

            ' Net adjustment row. It is written once, after all steps.
            RowBuffer = New Object(14) {}
            RowBuffer(1) = StringTable.ReadString(1374782)
            RowBuffer(2) = _sampleName
            RowBuffer(3) = ""
            RowBuffer(4) = _sampleName
            RowBuffer(5) = ""
            valueIndex = 5
            For _currentIndex = 1 To _pageIndex
                If RowMap(_currentIndex) > 0 Then
                    valueIndex += 1
                    RowBuffer(valueIndex) = _sampleName
                    ' The net amount is the final adjusted price SalePriceAdj(_adjustmentSteps)
                    ' minus SalePrice. For example, 210000 − 200000 = 10000.
                    _avgLength = _compDataEntries(_orderArray(RowMap(_currentIndex))).SalePriceAdj(_adjustmentSteps) - _compDataEntries(_orderArray(RowMap(_currentIndex))).SalePrice
                    If _compDataEntries(_orderArray(RowMap(_currentIndex))).SalePrice <> 0 Then
                        ' As a percentage of SalePrice, the same example gives 100 × 10000 /
                        ' 200000 = 5. A SalePrice of zero shows 0 instead of dividing.
                        _heightRatio = 100 * _avgLength / _compDataEntries(_orderArray(RowMap(_currentIndex))).SalePrice
                    Else
                        _heightRatio = 0
                    End If
                    valueIndex += 1
                    ' On this row the middle column holds the percentage, formatted with
                    ' ColumnHeaders(_fontSize). The third column holds the amount.
                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_heightRatio, GlobalSettings.ColumnHeaders(_fontSize)) & StringTable.ReadString(29421)
                    valueIndex += 1
                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_avgLength, _formatText)
                End If
            Next
            If _groupIndex <> 0 Then
                AutoReportModule.SetDefaultTitle(ReportHandle)
            End If
            AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)

            ' Gross adjustment row. It uses the same column order as the net row.
            RowBuffer = New Object(14) {}
            RowBuffer(1) = StringTable.ReadString(1374813)
            RowBuffer(2) = _sampleName
            RowBuffer(3) = ""
            RowBuffer(4) = _sampleName
            RowBuffer(5) = ""
            valueIndex = 5
            For _currentIndex = 1 To _pageIndex
                If RowMap(_currentIndex) > 0 Then
                    valueIndex += 1
                    RowBuffer(valueIndex) = _sampleName
                    ' AbsDollarAdj is used directly as the amount. For example, 15000 on a
                    ' SalePrice of 200000 gives 100 × 15000 / 200000 = 7.5. A SalePrice of zero
                    ' shows 0.
                    _upperBound = _compDataEntries(_orderArray(RowMap(_currentIndex))).AbsDollarAdj
                    If _compDataEntries(_orderArray(RowMap(_currentIndex))).SalePrice <> 0 Then
                        _lowerBound = 100 * _upperBound / _compDataEntries(_orderArray(RowMap(_currentIndex))).SalePrice
                    Else
                        _lowerBound = 0
                    End If
                    valueIndex += 1
                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_lowerBound, GlobalSettings.ColumnHeaders(_fontSize)) & StringTable.ReadString(29421)
                    valueIndex += 1
                    RowBuffer(valueIndex) = ListSamples.FormatNumberValue(_upperBound, _formatText)
                End If
            Next
            ' No SetDefaultTitle call comes before this row.
            AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)

            ' Final row. Columns 2 and 3 are empty, and column 5 shows a prefixed value from
            ' _residualsArray.
            RowBuffer = New Object(14) {}
            RowBuffer(1) = StringTable.ReadString(1374848)
            RowBuffer(2) = ""
            RowBuffer(3) = ""
            RowBuffer(4) = _sampleName
            ' _residualsArray is read at _marker + 1, so _marker 0 reads index 1. The footer note
            ' below reads the same element.
            RowBuffer(5) = StringTable.ReadString(530886) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText)
            valueIndex = 5
            For _currentIndex = 1 To _pageIndex
                If RowMap(_currentIndex) > 0 Then
                    With _compDataEntries(_orderArray(RowMap(_currentIndex)))
                        valueIndex += 1
                        RowBuffer(valueIndex) = _sampleName
                        valueIndex += 1
                        RowBuffer(valueIndex) = ""
                        valueIndex += 1
                        ' Each comparable shows its fully adjusted price,
                        ' SalePriceAdj(_adjustmentSteps), in the third column; the middle column
                        ' stays empty.
                        RowBuffer(valueIndex) = ListSamples.FormatNumberValue(.SalePriceAdj(_adjustmentSteps), _formatText)
                    End With
                End If
            Next
            If _groupIndex <> 0 Then
                AutoReportModule.SetDefaultTitle(ReportHandle)
            End If
            AutoReportModule.WriteFormattedValues(RowBuffer(1), 2, RowBuffer(2), 2, RowBuffer(3), 2, RowBuffer(4), 2, RowBuffer(5), 2,
                RowBuffer(6), 2, RowBuffer(7), 2, RowBuffer(8), 2, RowBuffer(9), 2, RowBuffer(10), 2,
                RowBuffer(11), 2, RowBuffer(12), 2, RowBuffer(13), 2, RowBuffer(14), 2, ReportHandle, "", 0)

            ' The footer note is added only when ShowHeader is nonzero. Every variant starts with
            ' string 1374879 followed by the same formatted residual value. Only the closing text
            ' differs.
            If ShowHeader <> 0 Then
                ' _marker chooses the branch. Cases 0 and 2 vary further by _adjustmentMode and
                ' OutputMode, while case 1 uses one text whatever those two values are.
                Select Case _marker
                    Case 0
                        If _adjustmentMode = 0 Then
                            Select Case OutputMode
                                Case 0
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1374968), 0, ReportHandle, 0)
                                Case 1
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1375176), 0, ReportHandle, 0)
                                Case Else
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1375384), 0, ReportHandle, 0)
                            End Select
                        Else
                            AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1375584), 0, ReportHandle, 0)
                        End If
                    Case 1
                        AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1375722), 0, ReportHandle, 0)
                    Case 2
                        If _adjustmentMode = 0 Then
                            Select Case OutputMode
                                Case 0
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1375912), 0, ReportHandle, 0)
                                Case 1
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1376170), 0, ReportHandle, 0)
                                Case Else
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1376428), 0, ReportHandle, 0)
                            End Select
                        Else
                            AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) & StringTable.ReadString(1376678), 0, ReportHandle, 0)
                        End If
                    Case Else
                        ' For a _marker above 2, the note also includes _averageCount once and
                        ' _maxDistance three times, joined by fixed strings.
                        If _adjustmentMode = 0 Then
                            Select Case OutputMode
                                Case 0
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) &
                                        StringTable.ReadString(1376862) & CStr(_averageCount) & StringTable.ReadString(1376985) & CStr(_maxDistance) &
                                        StringTable.ReadString(1377257) & CStr(_maxDistance) & StringTable.ReadString(1377300) & CStr(_maxDistance) &
                                        StringTable.ReadString(201514), 0, ReportHandle, 0)
                                Case 1
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) &
                                        StringTable.ReadString(1376862) & CStr(_averageCount) & StringTable.ReadString(1377323) & CStr(_maxDistance) &
                                        StringTable.ReadString(1377257) & CStr(_maxDistance) & StringTable.ReadString(1377300) & CStr(_maxDistance) &
                                        StringTable.ReadString(201514), 0, ReportHandle, 0)
                                Case Else
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) &
                                        StringTable.ReadString(1376862) & CStr(_averageCount) & StringTable.ReadString(1377595) & CStr(_maxDistance) &
                                        StringTable.ReadString(1377257) & CStr(_maxDistance) & StringTable.ReadString(1377300) & CStr(_maxDistance) &
                                        StringTable.ReadString(201514), 0, ReportHandle, 0)
                            End Select
                        Else
                            ' With a nonzero _adjustmentMode, OutputMode 0 and OutputMode values
                            ' other than 1 use the same string 1377859. Those two branches
                            ' therefore produce identical text.
                            Select Case OutputMode
                                Case 0
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) &
                                        StringTable.ReadString(1376862) & CStr(_averageCount) & StringTable.ReadString(1377859) & CStr(_maxDistance) &
                                        StringTable.ReadString(1377257) & CStr(_maxDistance) & StringTable.ReadString(1377300) & CStr(_maxDistance) &
                                        StringTable.ReadString(201514), 0, ReportHandle, 0)
                                Case 1
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) &
                                        StringTable.ReadString(1376862) & CStr(_averageCount) & StringTable.ReadString(1378057) & CStr(_maxDistance) &
                                        StringTable.ReadString(1377257) & CStr(_maxDistance) & StringTable.ReadString(1377300) & CStr(_maxDistance) &
                                        StringTable.ReadString(201514), 0, ReportHandle, 0)
                                Case Else
                                    AutoReportModule.AddFooterText(StringTable.ReadString(1374879) & ListSamples.FormatNumberValue(_residualsArray(_marker + 1), _formatText) &
                                        StringTable.ReadString(1376862) & CStr(_averageCount) & StringTable.ReadString(1377859) & CStr(_maxDistance) &
                                        StringTable.ReadString(1377257) & CStr(_maxDistance) & StringTable.ReadString(1377300) & CStr(_maxDistance) &
                                        StringTable.ReadString(201514), 0, ReportHandle, 0)
                            End Select
                        End If
                End Select
            End If

            ' Default spacing is applied to these listed column numbers, which skip 7, 10, 13 and
            ' 14.
            Dim columnList As Integer() = {1, 2, 3, 4, 5, 6, 8, 9, 11, 12}
            AutoReportModule.SetDefaultColumnSpacings(columnList, ReportHandle)
            columnList = New Integer() {8, 9, 11, 14}
            ' Columns 8, 9, 11 and 14 are centered.
            AutoReportModule.SetColumnJustifications(columnList, MatrixPrintHelpers.Defaults.Center, ReportHandle)
            ' This flag on the report object is set to True just before the layout call.
            ReportHandle.AutoReport.DontRearrangeTitles = True

            ' The layout block kind depends on where _scrollOffset sits among _displayCount
            ' positions, _pageIndex at a time. With _displayCount 7 and _pageIndex 3, offset 1
            ' gives FirstBlock, offsets 2 to 4 give MiddleBlock, and 5 or more give LastBlock. A
            ' _displayCount of 3 or less gives Default2.
            If _displayCount <= _pageIndex Then
                AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ElseIf _scrollOffset = 1 Then
                ' For the first block, and below for middle blocks, NumFooters1 and Footers1 are
                ' cleared before the layout call. The Default2 and LastBlock branches leave both
                ' as they are.
                ReportHandle.AutoReport.NumFooters1 = 0
                ReportHandle.AutoReport.Footers1 = Nothing
                AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.FirstBlock, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            ElseIf _scrollOffset >= _displayCount - _pageIndex + 1 Then
                ' All four branches pass the same alignment, flags and numeric layout values. Only
                ' the block kind differs between them.
                AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.LastBlock, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                ReportHandle.AutoReport.NumFooters1 = 0
                ReportHandle.AutoReport.Footers1 = Nothing
                AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.MiddleBlock, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End Sub

    End Class
End Namespace
