' Decides whether sheet rows pass a filter, shortens label text, and feeds comparable-sale grids
' to BarChartRenderer and header sections to ReportHandle. The two row-match functions pass shared
' request fields (_leftValue, _rightValue, _pivotValue, _secondaryValue) to
' ProcDataHelpers.GetSheetValue and use the field _maxDepth as their loop counter, so calling them
' changes _maxDepth. BuildBoxPlotData and BuildSecondTable copy _compDataEntries in the order
' given by _orderArray into 1-based grids, which fill _boxPlotData. They then optionally open plot
' editors, whose settings come from fixed slots of _panelObjects.
Namespace Reporting

    Partial Friend NotInheritable Class ChartPanelState

        ''' <summary>
        ''' RowBuffer is resized to three slots, and only slots 1 and 2 are used. IsInitialized is
        ''' set to 1 only after both AutoReportModule calls have returned.
        ''' </summary>
        Private Sub FillFormValues()
            ReDim RowBuffer(2)
            RowBuffer(1) = StringTable.ReadString(1372897)
            RowBuffer(2) = FirstRecord.Footer & StringTable.ReadString(1373332)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1378255), 0, ReportHandle)
            AutoReportModule.Invoke(RowBuffer(1), 0, RowBuffer(2), 0, ReportHandle)
            IsInitialized = 1
        End Sub

        ''' <summary>
        ''' Returns 1 when the row passes the filter and 0 otherwise. With filterType 0, the row's
        ''' value in filterVar's column must differ from -1.7E+308. With filterType 1, keyVar's text
        ''' at this row must equal an entry in a list. Any other filterType checks the row against
        ''' ranges. No loop exits early, so once matched is 1 it stays 1.
        ''' </summary>
        Private Function EvaluateRowMatch(ByRef row As Integer, ByRef filterType As Integer, ByRef rowValues() As Object, ByRef filterVar As RegressionMatrices.AdjustmentItem, ByRef rangeText As String, ByRef rangeCount As Integer, ByRef rangeTexts(,) As String, ByRef rangeValues(,) As Double, ByRef listText As String, ByRef listCount As Integer, ByRef listItems(,) As String, ByRef listValues(,) As Double, ByRef listSource As Integer, ByRef keyVar As RegressionMatrices.AdjustmentItem, ByRef listVar As RegressionMatrices.AdjustmentItem) As Integer
            Dim cellText As Object
            Dim matched As Integer = 0

            Select Case filterType
                Case 0
                    If rowValues(filterVar.Columns) <> -1.7E+308 Then
                        matched = 1
                    End If
                Case 1
                    Dim otherText As Object
                    ' When listSource is 0, the list is listItems(1, k) for k = 1 to listCount.
                    ' Otherwise it is rows 1 to _frameCount of listVar's column on the sheet.
                    If listSource = 0 Then
                        _leftValue.VarNo = keyVar.Columns
                        _leftValue.Row = row
                        _leftValue.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                        ' Uppercasing and trimming makes the comparison ignore case and outer
                        ' spaces. Because of this, a listItems entry holding lowercase letters or
                        ' padding can never match.
                        cellText = UCase(Trim(CStr(ProcDataHelpers.GetSheetValue(_leftValue))))
                        For _maxDepth = 1 To listCount
                            If cellText = listItems(1, _maxDepth) Then
                                matched = 1
                            End If
                        Next
                    Else
                        _leftValue.VarNo = keyVar.Columns
                        _leftValue.Row = row
                        _leftValue.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                        cellText = UCase(Trim(CStr(ProcDataHelpers.GetSheetValue(_leftValue))))
                        _pivotValue.VarNo = listVar.Columns
                        _pivotValue.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                        For _maxDepth = 1 To _frameCount
                            _pivotValue.Row = _maxDepth
                            otherText = UCase(Trim(CStr(ProcDataHelpers.GetSheetValue(_pivotValue))))
                            If cellText = otherText Then
                                matched = 1
                            End If
                        Next
                    End If
                Case Else
                    ' When a range's lower value is -1.7E+308, its bounds are read from rangeTexts
                    ' with CDbl instead, so those texts must be numeric or CDbl raises. For
                    ' example, with rangeTexts(1, k) = "10" and rangeTexts(2, k) = "20", row 15
                    ' matches and row 21 does not.
                    For _maxDepth = 1 To rangeCount
                        If rangeValues(1, _maxDepth) = -1.7E+308 Then
                            If row >= CDbl(rangeTexts(1, _maxDepth)) And row <= CDbl(rangeTexts(2, _maxDepth)) Then
                                matched = 1
                            End If
                        ElseIf row <> -1.7E+308 Then
                            If row >= rangeValues(1, _maxDepth) And row <= rangeValues(2, _maxDepth) Then
                                matched = 1
                            End If
                        End If
                    Next
            End Select
            Return matched
        End Function

        ''' <summary>
        ''' Works like EvaluateRowMatch, but the filterType numbering is shifted. Type 0 leaves
        ''' matched at 0, type 1 checks the value, type 2 checks the list, and any other type checks
        ''' ranges. On a list match, it also records the matched text as
        ''' compData(labelIndex).OrderLabel and in _labelNames at the matching position.
        ''' </summary>
        Private Function EvaluateRowMatchAndLabel(ByRef row As Integer, ByRef filterType As Integer, ByRef rowValues() As Object, ByRef filterVar As RegressionMatrices.AdjustmentItem, ByRef rangeText As String, ByRef rangeCount As Integer, ByRef rangeTexts(,) As String, ByRef rangeValues(,) As Double, ByRef listText As String, ByRef listCount As Integer, ByRef listItems(,) As String, ByRef listValues(,) As Double, ByRef listSource As Integer, ByRef keyVar As RegressionMatrices.AdjustmentItem, ByRef listVar As RegressionMatrices.AdjustmentItem, ByRef labelIndex As Integer, ByRef compData() As RegressionMatrices.CompDataType2) As Integer
            Dim otherText, cellText As Object
            Dim matched As Integer = 0

            Select Case filterType
                Case 0
                Case 1
                    If rowValues(filterVar.Columns) <> -1.7E+308 Then
                        matched = 1
                    End If
                Case 2
                    _rightValue.VarNo = keyVar.Columns
                    _rightValue.Row = row
                    _rightValue.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                    cellText = UCase(Trim(CStr(ProcDataHelpers.GetSheetValue(_rightValue))))
                    If listSource = 0 Then
                        For _maxDepth = 1 To listCount
                            If cellText = listItems(1, _maxDepth) Then
                                matched = 1
                                compData(labelIndex).OrderLabel = CStr(cellText)
                                _labelNames(_maxDepth) = CStr(cellText)
                                ' Exit For stops at the first equal entry, so a duplicate later in
                                ' the list never takes the label slot.
                                Exit For
                            End If
                        Next
                    Else
                        _secondaryValue.VarNo = listVar.Columns
                        _secondaryValue.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                        ' Here the sheet list is scanned over rows 1 to _tileSize, not
                        ' _frameCount.
                        For _maxDepth = 1 To _tileSize
                            _secondaryValue.Row = _maxDepth
                            otherText = UCase(Trim(CStr(ProcDataHelpers.GetSheetValue(_secondaryValue))))
                            If cellText = otherText Then
                                matched = 1
                                compData(labelIndex).OrderLabel = CStr(cellText)
                                _labelNames(_maxDepth) = CStr(cellText)
                                Exit For
                            End If
                        Next
                    End If
                Case Else
                    For _maxDepth = 1 To rangeCount
                        If rangeValues(1, _maxDepth) = -1.7E+308 Then
                            If row >= CDbl(rangeTexts(1, _maxDepth)) And row <= CDbl(rangeTexts(2, _maxDepth)) Then
                                matched = 1
                            End If
                        ElseIf row <> -1.7E+308 Then
                            If row >= rangeValues(1, _maxDepth) And row <= rangeValues(2, _maxDepth) Then
                                matched = 1
                            End If
                        End If
                    Next
            End Select
            Return matched
        End Function

        ''' <summary>
        ''' Keeps the last maxLength characters and puts a marker from StringTable in front of them.
        ''' For example, "ABCDEFGH" with maxLength 5 gives the marker followed by "DEFGH". Text no
        ''' longer than maxLength comes back unchanged, and a shortened result exceeds maxLength by
        ''' the marker's length.
        ''' </summary>
        Public Function TruncateStart(ByRef text As String, ByRef maxLength As Integer) As String
            Dim result As String
            If Len(text) > maxLength Then
                result = StringTable.ReadString(526554) & Right(text, maxLength)
            Else
                result = text
            End If
            Return result
        End Function

        ''' <summary>
        ''' Keeps the first maxLength characters and appends the same marker, so "ABCDEFGH" with
        ''' maxLength 5 gives "ABCDE" followed by the marker.
        ''' </summary>
        Public Function TruncateEnd(ByRef text As String, ByRef maxLength As Integer) As String
            Dim result As String
            If Len(text) > maxLength Then
                result = Left(text, maxLength) & StringTable.ReadString(526554)
            Else
                result = text
            End If
            Return result
        End Function

        ''' <summary>
        ''' A truncate value of 0 returns the text untouched. Otherwise truncateMode 0 cuts from the
        ''' start, and any other mode cuts from the end.
        ''' </summary>
        Public Function TruncateText(ByRef text As String, ByRef maxLength As Integer, ByRef truncate As Integer, ByRef truncateMode As Integer) As String
            Dim result As String
            If truncate <> 0 Then
                If truncateMode = 0 Then
                    result = TruncateStart(text, maxLength)
                Else
                    result = TruncateEnd(text, maxLength)
                End If
            Else
                result = text
            End If
            Return result
        End Function

        ''' <summary>
        ''' _levelCount is the number of grid cells. With 4 displayed comparables and 3 adjustment
        ''' steps it is 12. Each row of BoxData is one comparable in _orderArray order, and each
        ''' column is that comparable's Adj value at one step. Index 0 of every array is left
        ''' unused.
        ''' </summary>
        Private Sub BuildBoxPlotData()
            _levelCount = _displayCount * _adjustmentSteps
            Dim YLabel As String
            Dim RowTitle(), XTitle() As String
            Dim ReportTitle, SubTitle As String
            Dim ChartTitle As String = StringTable.ReadString(1378368)
            Dim XLabel As String = StringTable.ReadString(1378407)
            YLabel = StringTable.ReadString(1378442)
            ' The subject's label is appended to the report title only when LabelCount exceeds 1.
            ' The same choice is made in ApplyPictureSettings and BuildSecondTable.
            If LabelCount > 1 Then
                ReportTitle = StringTable.ReadString(1378461) & Components(SheetIndex).Label(0)
            Else
                ReportTitle = StringTable.ReadString(1378560)
            End If
            SubTitle = ""

            Dim BoxData(_displayCount, _adjustmentSteps) As Double
            For _currentIndex = 1 To _displayCount
                For CurrentRow = 1 To _adjustmentSteps
                    BoxData(_currentIndex, CurrentRow) = _compDataEntries(_orderArray(_currentIndex)).Adj(CurrentRow)
                Next
            Next

            ReDim RowTitle(_displayCount)
            For _currentIndex = 1 To _displayCount
                RowTitle(_currentIndex) = _compDataEntries(_orderArray(_currentIndex)).Label(0)
            Next

            ReDim XTitle(_adjustmentSteps)
            ' Column titles come from the Footer of _adjustments entries 1 to _adjustmentSteps, so
            ' _adjustments must hold at least that many entries.
            For CurrentRow = 1 To _adjustmentSteps
                XTitle(CurrentRow) = _adjustments(CurrentRow).Footer
            Next

            BarChartRenderer.InitTwoWayData(_displayCount, _adjustmentSteps, BoxData, RowTitle, XTitle, ChartTitle, XLabel, YLabel, ReportTitle, SubTitle, _boxPlotData, 0)

            ' Each margin flag opens its own editor. _leftMargin uses mode 0 with the settings in
            ' _panelObjects slots 340 and 341, and _rightMargin uses mode 3 with slots 360 and
            ' 361. _rowCount and _colorIndex keep these slot numbers after the method returns.
            If _leftMargin <> 0 Then
                _rowCount = 340
                _colorIndex = 341
                BarChartRenderer.ShowPlotEditor(50, 0, _levelCount, _boxPlotData, _startIndex, _titleLines, _panelObjects(_rowCount).V(0), CInt(_panelObjects(_colorIndex).V(0)), _panelForm, _isVisible)
            End If
            If _rightMargin <> 0 Then
                _rowCount = 360
                _colorIndex = 361
                BarChartRenderer.ShowPlotEditor(50, 3, _levelCount, _boxPlotData, _startIndex, _titleLines, _panelObjects(_rowCount).V(0), CInt(_panelObjects(_colorIndex).V(0)), _panelForm, _isVisible)
            End If
        End Sub

        ''' <summary>
        ''' Runs only when _startIndex is positive. It sets the picture-size and first-section-title
        ''' flags on ReportHandle before writing the header, and it overwrites the TitleText field.
        ''' </summary>
        Private Sub ApplyPictureSettings()
            If _startIndex > 0 Then
                ReportHandle.PictureSizeFlag = 1
                ReportHandle.FirstSectionTitle = 1
                If LabelCount > 1 Then
                    TitleText = StringTable.ReadString(1378629) & Components(SheetIndex).Label(0)
                Else
                    TitleText = StringTable.ReadString(756258)
                End If
                AutoReportModule.WriteHeaderSection(_startIndex, TitleText, "", "", 1, 2, 14, _titleLines, _sectionTotal, _columnNames, _rulerTypes, _sections, ReportHandle, 0, Nothing, 0)
            End If
        End Sub

        Private Sub BuildSecondTable()
            ' The grid has one extra row for the subject and two value columns. With 4
            ' comparables, _levelCount is (4 + 1) * 2 = 10.
            _levelCount = (_displayCount + 1) * 2
            Dim YLabel As String
            Dim RowTitle(), XTitle() As String
            Dim ReportTitle, SubTitle As String
            Dim ChartTitle As String = StringTable.ReadString(1378730)
            Dim XLabel As String = StringTable.ReadString(1378785)
            YLabel = ""
            If LabelCount > 1 Then
                ReportTitle = StringTable.ReadString(1378796) & Components(SheetIndex).Label(0)
            Else
                ReportTitle = StringTable.ReadString(1378883)
            End If
            SubTitle = ""

            Dim BoxData(_displayCount + 1, 2) As Double
            ' Row 1 is the subject. Its first cell is set to -1.7E+308, and its second cell takes
            ' _residualsArray at _marker + 1.
            BoxData(1, 1) = -1.7E+308
            BoxData(1, 2) = _residualsArray(_marker + 1)
            ' Comparables fill rows 2 to _displayCount + 1, so each row reads _orderArray one
            ' position lower. Each row gets the sale price and the adjusted sale price after the
            ' final adjustment step.
            For _currentIndex = 2 To _displayCount + 1
                BoxData(_currentIndex, 1) = _compDataEntries(_orderArray(_currentIndex - 1)).SalePrice
                BoxData(_currentIndex, 2) = _compDataEntries(_orderArray(_currentIndex - 1)).SalePriceAdj(_adjustmentSteps)
            Next

            ReDim RowTitle(_displayCount + 1)
            RowTitle(1) = Components(SheetIndex).Label(0)
            For _currentIndex = 2 To _displayCount + 1
                RowTitle(_currentIndex) = _compDataEntries(_orderArray(_currentIndex - 1)).Label(0)
            Next

            ReDim XTitle(2)
            XTitle(1) = StringTable.ReadString(752720)
            XTitle(2) = StringTable.ReadString(1378940)

            ' InitTwoWayDataLabel3 is given LastRecord.Columns as its last argument, where
            ' BuildBoxPlotData passes 0 to InitTwoWayData.
            BarChartRenderer.InitTwoWayDataLabel3(_displayCount + 1, 2, BoxData, RowTitle, XTitle, ChartTitle, XLabel, YLabel, ReportTitle, SubTitle, _boxPlotData, LastRecord.Columns)

            ' These editors follow the same pattern as in BuildBoxPlotData. They read
            ' _panelObjects slots 343 and 344 or 364 and 365 and use _endIndex and _noteLines in
            ' place of _startIndex and _titleLines. _rangeCount and _dpi keep the slot numbers
            ' afterward.
            If _topMargin <> 0 Then
                _rangeCount = 343
                _dpi = 344
                BarChartRenderer.ShowPlotEditor(50, 0, _levelCount, _boxPlotData, _endIndex, _noteLines, _panelObjects(_rangeCount).V(0), CInt(_panelObjects(_dpi).V(0)), _panelForm, _isVisible)
            End If
            If _bottomMargin <> 0 Then
                _rangeCount = 364
                _dpi = 365
                BarChartRenderer.ShowPlotEditor(50, 3, _levelCount, _boxPlotData, _endIndex, _noteLines, _panelObjects(_rangeCount).V(0), CInt(_panelObjects(_dpi).V(0)), _panelForm, _isVisible)
            End If
        End Sub

    End Class

End Namespace
