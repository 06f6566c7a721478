' Writes a report of component combinations. WriteAllCombinations splits the displayed items into
' groups of one to three, fills RowMap with each group's item numbers and calls BuildSalesReport
' once per group. Unless _rowSpan is zero, it then appends a two-column listing of every item and
' applies the page layout. WriteHeader writes the title, a numbered subtitle and three header rows
' whose per-item columns follow RowMap, so RowMap and _pageIndex must be set before it runs.
' IsInitialized records whether the header has been written.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState
    ''' <summary>
    ''' Scratch row shared by both methods; slot 0 is never written, and slots 1 to 14 feed the
    ''' fourteen value arguments of the report calls.
    ''' </summary>
    Private RowBuffer As Object()
    Private _headerValues As Object()
    Private Sub WriteHeader()
        ' With more than one label, the title includes the current sheet's first label; otherwise
        ' a fixed title is used.
        If LabelCount > 1 Then
            TitleText = StringTable.ReadString(1374195) & Components(SheetIndex).Label(0)
        Else
            TitleText = StringTable.ReadString(1374310)
        End If
        ' WriteAllCombinations resets _lastIndex to zero, so the first subtitle is numbered 1.
        _lastIndex += 1
        AutoReportModule.SetReportTitleOnly(CObj(TitleText), 0, ReportHandle)
        AutoReportModule.SetTableSubTitle(CObj(StringTable.ReadString(1374395) & CStr(_lastIndex)), ReportHandle)
        ' Fourteen usable slots hold five fixed columns plus three per group for at most three
        ' groups: 5 + 3 × 3 = 14.
        RowBuffer = New Object(14) {}
        _headerValues = New Object(14) {}
        _headerValues(1) = ""
        If FirstRecord.Columns = 0 Then
            RowBuffer(1) = StringTable.ReadString(1374412)
        Else
            RowBuffer(1) = FirstRecord.Footer & StringTable.ReadString(244243)
        End If
        _headerValues(2) = ""
        RowBuffer(2) = ""
        _headerValues(3) = ""
        RowBuffer(3) = ""
        _headerValues(4) = _sampleName
        RowBuffer(4) = _sampleName
        _headerValues(5) = StringTable.ReadString(1374435)
        RowBuffer(5) = TruncateText(Components(SheetIndex).Label(0), _labelDecimalsA, _bufferSize, _bufferOffset)
        Dim pos As Integer = 5
        ' Each filled RowMap entry adds three columns; the loop stops at the first zero entry, so
        ' a partial last group leaves the trailing slots as Nothing.
        For _pairIndex = 1 To _pageIndex
            If RowMap(_pairIndex) <= 0 Then
                Exit For
            End If
            pos = pos + 1
            RowBuffer(pos) = _sampleName
            _headerValues(pos) = _sampleName
            pos = pos + 1
            _headerValues(pos) = StringTable.ReadString(1374480) & RowMap(_pairIndex)
            ' RowMap holds display positions; _orderArray maps a position to its entry in
            ' _compDataEntries.
            RowBuffer(pos) = StringTable.ReadString(1374533) & TruncateText(_compDataEntries(_orderArray(RowMap(_pairIndex))).Label(0), _depthLimit, _bufferSize, _bufferOffset)
            pos = pos + 1
            RowBuffer(pos) = ""
            _headerValues(pos) = ""
        Next
        AutoReportModule.InvokeWithArguments(_headerValues(1), 0, _headerValues(2), 0, _headerValues(3), 0, _headerValues(4), 0, _headerValues(5), 0, _headerValues(6), 0, _headerValues(7), 0, _headerValues(8), 0, _headerValues(9), 0, _headerValues(10), 0, _headerValues(11), 0, _headerValues(12), 0, _headerValues(13), 0, _headerValues(14), 0, ReportHandle)
        AutoReportModule.InvokeWithArguments(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, RowBuffer(12), 0, RowBuffer(13), 0, RowBuffer(14), 0, ReportHandle)

        ' A fresh array keeps the first row's values out of slots this row does not set.
        RowBuffer = New Object(14) {}
        RowBuffer(1) = ""
        RowBuffer(2) = _sampleName
        RowBuffer(3) = StringTable.ReadString(1374574)
        RowBuffer(4) = _sampleName
        RowBuffer(5) = StringTable.ReadString(294819)
        pos = 5
        For _pairIndex = 1 To _pageIndex
            If RowMap(_pairIndex) <= 0 Then
                Exit For
            End If
            pos = pos + 1
            RowBuffer(pos) = _sampleName
            pos = pos + 1
            RowBuffer(pos) = StringTable.ReadString(294819)
            pos = pos + 1
            RowBuffer(pos) = StringTable.ReadString(977368)
        Next
        AutoReportModule.InvokeWithArguments(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, RowBuffer(7), 0, RowBuffer(8), 0, RowBuffer(9), 0, RowBuffer(10), 0, RowBuffer(11), 0, RowBuffer(12), 0, RowBuffer(13), 0, RowBuffer(14), 0, ReportHandle)
        IsInitialized = 1
    End Sub
    Private Sub WriteAllCombinations()
        ' Group size is the first value of panel object 85 plus one, clamped to 1–3 so that
        ' WriteHeader's columns fit in its fourteen slots.
        _pageIndex = CInt(_panelObjects(85).V(0) + 1)
        If _pageIndex < 1 Then
            _pageIndex = 1
        End If
        If _pageIndex > 3 Then
            _pageIndex = 3
        End If
        ReDim RowMap(_pageIndex)
        TitleVariant = 0
        _lastIndex = 0
        ' Example: with _displayCount 5 and a group size of 3, the passes map 1,2,3 and then
        ' 4,5,0, so _columnCount is 3 and then 2.
        For _scrollOffset = 1 To _displayCount Step _pageIndex
            _columnCount = 0
            For _currentIndex = 1 To _pageIndex
                RowMap(_currentIndex) = _scrollOffset + _currentIndex - 1
                If RowMap(_currentIndex) > _displayCount Then
                    RowMap(_currentIndex) = 0
                Else
                    _columnCount += 1
                End If
            Next
            BuildSalesReport()
        Next
        ' A zero _rowSpan skips both the item listing and the layout call.
        If _rowSpan = 0 Then
            Exit Sub
        End If
        IsInitialized = 0
        TitleVariant = 0
        For _currentIndex = 0 To _displayCount
            ' FillFormValues runs on each pass while IsInitialized stays 0.
            If IsInitialized = 0 Then
                FillFormValues()
            End If
            RowBuffer = New Object(2) {}
            ' Index 0 writes the current sheet's label; each later index writes a numbered line
            ' with the item at that display position.
            If _currentIndex = 0 Then
                RowBuffer(1) = StringTable.ReadString(940122)
                RowBuffer(2) = Components(SheetIndex).Label(0)
            Else
                RowBuffer(1) = StringTable.ReadString(1374593) & _currentIndex
                _currentItemIndex = _orderArray(_currentIndex)
                RowBuffer(2) = _compDataEntries(_currentItemIndex).Label(0)
            End If
            AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, ReportHandle, "", 0)
        Next
        ' The layout is applied once, after every listing row has been appended.
        AutoReportModule.ApplyKeepTogetherLayout(ReportHandle, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub
End Class
End Namespace
