' Loads a chart panel's settings from the numbered slots of _panelObjects, reading the first value
' of each slot, into the fields and properties of ChartPanelState. Each slot that names a variable
' is parsed with SpecParser.ParseSingleIndex, stored with its FormatValueLabel footer in a
' component node, and registered through RecordFilter.AddVariableEntry into the shared
' _pivotValues list, with _hitIndex and _sortOrder threaded through every call. _unitText serves
' as the error channel: each failed check or criteria parse leaves it non-empty and the sub
' returns at once, so the fields read after that point keep their earlier values. The reads run in
' a fixed order because later branches depend on values read earlier, such as OutputMode,
' FirstRecord and the record counts.
Namespace Reporting
Partial Friend NotInheritable Class ChartPanelState


    Private Sub ReadConfiguration()
        ' The marker is tested against 3; only that case reads a maximum distance, and a value of
        ' zero or below ends the load with a string-table message in _unitText.
        _marker = _panelObjects(97).V(0)
        If _marker = 3 Then
            _maxDistance = SpecialFunctions.ToDouble2(_panelObjects(314).V(0))
            If _maxDistance <= 0 Then
                _unitText = StringTable.ReadString(1371585)
                Exit Sub
            End If
        Else
            _baseDistance = 3
        End If
        ' Default sizes are loaded into _compFlags before any FormatValueLabel call below, because
        ' every footer is built from _compFlags.
        ListSamples.LoadDefaultSizes(_compFlags, 0)
        _activeCount = _panelObjects(83).V(0)
        _averageCount = _panelObjects(86).V(0)
        _focusIndex = _panelObjects(87).V(0)
        _bodyRows = _panelObjects(88).V(0)
        _maxWidth = _panelObjects(89).V(0)
        _maxHeight = _panelObjects(301).V(0)
        _tabIndex = _panelObjects(302).V(0)
        _gridRows = _panelObjects(90).V(0)
        _euclidFormatIndex = _panelObjects(91).V(0)
        _fontSize = _panelObjects(92).V(0)
        FirstFormatIndex = _panelObjects(93).V(0)
        TimeFormatIndex = _panelObjects(333).V(0)
        SecondFormatIndex = _panelObjects(334).V(0)
        _endColumn = _panelObjects(335).V(0)
        ShowHeader = _panelObjects(315).V(0)
        _anchorIndex = _panelObjects(94).V(0)
        _footerRows = _panelObjects(95).V(0)
        _headerRows = _panelObjects(96).V(0)
        _groupIndex = _panelObjects(321).V(0)
        _selectedIndex = _panelObjects(320).V(0)
        _leftMargin = _panelObjects(339).V(0)
        _rightMargin = _panelObjects(355).V(0)
        _topMargin = _panelObjects(342).V(0)
        _bottomMargin = _panelObjects(357).V(0)
        _borderWidth = _panelObjects(345).V(0)
        _shadowOffset = _panelObjects(356).V(0)
        ' Index 0, 1 and 2 each pick their own date format and footer suffix pair; any other
        ' value, including a negative one, falls to the last pair.
        Select Case _selectedIndex
            Case 0
                DateFormat = StringTable.ReadString(563098)
                FooterSuffix = StringTable.ReadString(1371745)
            Case 1
                DateFormat = StringTable.ReadString(563669)
                FooterSuffix = StringTable.ReadString(1371762)
            Case 2
                DateFormat = StringTable.ReadString(563128)
                FooterSuffix = StringTable.ReadString(566710)
            Case Else
                DateFormat = StringTable.ReadString(563682)
                FooterSuffix = StringTable.ReadString(566731)
        End Select

        OutputMode = _panelObjects(312).V(0)

        ' Only OutputMode 2 takes the base distance from slot 313, and a value of zero or below
        ' stops the load; every other mode overwrites _baseDistance with 3.
        If OutputMode = 2 Then
            _baseDistance = SpecialFunctions.ToDouble2(_panelObjects(313).V(0))
            If _baseDistance <= 0 Then
                _unitText = StringTable.ReadString(1371779)
                Exit Sub
            End If
        Else
            _baseDistance = 3
        End If
        If _headerRows = 0 Then
            _sampleName = ""
        Else
            _sampleName = StringTable.ReadString(244252)
        End If
        ' The format text depends on two values: _gridRows picks the column (0, 1, or anything
        ' else), and a non-zero _footerRows swaps the global column header for a string-table
        ' text. For example, _gridRows = 5 with _footerRows = 0 gives
        ' GlobalSettings.ColumnHeaders(2).
        Select Case _gridRows
            Case 0
                If _footerRows = 0 Then
                    _formatText = GlobalSettings.ColumnHeaders(0)
                Else
                    _formatText = StringTable.ReadString(976860)
                End If

            Case 1
                If _footerRows = 0 Then
                    _formatText = GlobalSettings.ColumnHeaders(1)
                Else
                    _formatText = StringTable.ReadString(976891)
                End If

            Case Else
                If _footerRows = 0 Then
                    _formatText = GlobalSettings.ColumnHeaders(2)
                Else
                    _formatText = StringTable.ReadString(976926)
                End If
        End Select
        ' An anchor index of 1 prepends a fixed string-table text to whichever format text was
        ' chosen above.
        If _anchorIndex = 1 Then
            _formatText = StringTable.ReadString(383243) & _formatText
        End If
        ' From here _stackDepth limits the FindLastFilledRow searches. The pivot list is reset to
        ' an upper bound of 50, and _hitIndex restarts at 0 so the variable registrations below
        ' build a fresh list.
        _stackDepth = ProcDataHelpers.GetNonEmptyRowCount()
        _sortOrder = 1
        _hitIndex = 0
        _lineWidth = 50
        ReDim _pivotValues(_lineWidth)
        _viewMode = _panelObjects(130).V(0)
        ' View mode 0 registers one variable from slot 1. Mode 1 stores the slot-127 variable
        ' without registering it and then either parses criteria or measures a second variable's
        ' filled rows. Any other mode parses criteria text from slot 131.
        Select Case _viewMode
            Case 0
                With Me
                    CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(1).V(0))
                End With
                With _compNodeC
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                End With
                RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                ' _compIndex keeps _hitIndex as it stands right after this registration, so later
                ' code can find this view's entry among the others.
                _compIndex = _hitIndex

            Case 1
                With Me
                    CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(127).V(0))
                End With
                With _compNodeA
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                End With
                _layoutMode = _panelObjects(126).V(0)
                If _layoutMode = 0 Then
                    _exportPath = Trim(_panelObjects(129).V(0))
                    RecordFilter.ParseCriteriaSimple(_exportPath, _exportFormat, _headerTexts, _headerValues2, _unitText)
                    If Len(_unitText) > 0 Then Exit Sub
                Else
                    With Me
                        CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(128).V(0))
                    End With
                    With _compCurrent
                        .Columns = CurrentRow

                        .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                    End With
                    ' _frameCount is the last filled row of this variable, searched within
                    ' _stackDepth rows.
                    _frameCount = ProcDataHelpers.FindLastFilledRow(CurrentRow, _stackDepth)

                End If

            Case Else
                _lastError = Trim(_panelObjects(131).V(0))
                RecordFilter.ParseCriteriaSimple(_lastError, _errorCode, _reportTexts, _reportValues, _unitText)
                If Len(_unitText) > 0 Then Exit Sub
        End Select
        ' Slots 23 and 82 are always read and registered, whatever the view mode, filling
        ' LastRecord and then FirstRecord.
        With Me
            CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(23).V(0))
        End With
        With LastRecord
            .Columns = CurrentRow

            .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
        End With
        RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
        With Me
            CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(82).V(0))
        End With
        With FirstRecord
            .Columns = CurrentRow

            .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
        End With
        RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
        ' The page settings in slots 322 to 325 are read only when _focusIndex is non-zero and
        ' FirstRecord resolved to a positive column. A StartColumn of 0 then skips the remaining
        ' three.
        If _focusIndex = 0 OrElse Not FirstRecord.Columns > 0 Then
        Else
            StartColumn = _panelObjects(322).V(0)
            If StartColumn = 0 Then
            Else
                EndColumn = _panelObjects(323).V(0)
                PageNumber = _panelObjects(325).V(0)
                _columnSpan = _panelObjects(324).V(0)
            End If
        End If
        ' The buffer settings follow the same gating pattern: a non-zero _bodyRows, a positive
        ' FirstRecord column, and a non-zero _bufferSize are all needed before slots 327 to 330
        ' are read.
        If _bodyRows = 0 OrElse Not FirstRecord.Columns > 0 Then
        Else
            _bufferSize = _panelObjects(326).V(0)
            If _bufferSize = 0 Then
            Else
                _bufferOffset = _panelObjects(327).V(0)
                _depthLimit = _panelObjects(328).V(0)
                _labelDecimalsA = _panelObjects(330).V(0)
                _rowSpan = _panelObjects(329).V(0)
            End If
        End If
        ' Nine slot pairs are scanned. The variable comes from slot 2i and the criteria title from
        ' slot 2i+1 (i = 1 gives slots 2 and 3, i = 9 gives 18 and 19). Only pairs with a positive
        ' variable are kept, packed from index 1 upward and counted in _tickCount.
        ReDim _compNodeListB(9)
        _tickCount = 0

        For RowIndex = 1 To 9 Step 1
            With Me
                CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(RowIndex + RowIndex).V(0))
            End With
            If CurrentRow <= 0 Then
            Else
                RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                _tickCount = _tickCount + 1

                With _compNodeListB(_tickCount)
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                End With
                With _compNodeListB(_tickCount)
                    .Title = Trim(_panelObjects(RowIndex + RowIndex + 1).V(0))
                End With
                ' A criteria parse failure on any kept pair stops the load, leaving the entries
                ' registered so far in place.
                RecordFilter.ParseCriteria(_compNodeListB(_tickCount).Title, _compNodeListB(_tickCount).Width, _
                    _compNodeListB(_tickCount).Captions, _compNodeListB(_tickCount).Matrix, _unitText)
                If Len(_unitText) > 0 Then Exit Sub
            End If
        Next RowIndex

        With Me
            CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(20).V(0))
        End With
        With _secondaryComp
            .Columns = CurrentRow

            .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
        End With
        ' The variable from slot 20 is registered, and the entry just added at _hitIndex is
        ' retyped as a date. _selectedValue re-parses the same slot, so its VarNo matches
        ' _secondaryComp.Columns.
        RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
        _pivotValues(_hitIndex).InternalType = ZENDEZO.Enums._InternalType.Date
        _selectedValue.VarNo = SpecParser.ParseSingleIndex(0, _panelObjects(20).V(0))
        _selectedValue.InternalType = ZENDEZO.Enums._InternalType.Date
        HasDates = 0
        ' The date limits and the subtitle are only considered when the slot-20 variable is
        ' positive; otherwise both group-size flags and SubtitleFlag are cleared.
        If Not _selectedValue.VarNo <= 0 Then
            _codeLines = _panelObjects(121).V(0)
            _commentLines = _panelObjects(123).V(0)
            If _codeLines = 1 Then
                _marginRight = _panelObjects(122).V(0)
                ' Slot 122 is treated as an OLE Automation date serial. When it converts, the
                ' minimum group flag is set to 1 and the serial is kept as the left offset.
                If Not IsDate(System.DateTime.FromOADate(_marginRight)) Then
                Else
                    _minGroupSize = 1
                    _leftOffset = _marginRight
                End If
            End If
            If _commentLines = 1 Then
                _marginTop = _panelObjects(124).V(0)
                If Not IsDate(System.DateTime.FromOADate(_marginTop)) Then
                Else
                    _maxGroupSize = 1
                    _topOffset = _marginTop
                End If
            End If
            ' Slot 24 is the end date serial. HasDates, which later adds an extra record, is read
            ' from slot 317 only when this serial converts and OutputMode is not 1.
            _minValue = _panelObjects(24).V(0)
            If IsDate(System.DateTime.FromOADate(_minValue)) Then
                EndDate = _minValue
                If Not OutputMode = 1 Then
                    HasDates = _panelObjects(317).V(0)
                End If
            Else
                EndDate = 0
            End If
            SubtitleFlag = _panelObjects(119).V(0)
            ' SubtitleFlag stays 1 only when the slot-22 rate is non-zero and the end date
            ' converts; every other combination resets it to 0.
            If SubtitleFlag = 1 Then
                _monthlyRate = SpecialFunctions.ToDouble2(_panelObjects(22).V(0))
                If Not _monthlyRate = 0 Then
                    If IsDate(System.DateTime.FromOADate(_minValue)) Then
                        EndDate = _minValue
                    Else
                        SubtitleFlag = 0
                    End If
                Else
                    SubtitleFlag = 0
                End If
            End If
        Else
            _minGroupSize = 0
            _maxGroupSize = 0
            SubtitleFlag = 0
        End If
        ' Seventeen record slots are scanned. Record i takes its variable from slot 23+2i and its
        ' spacing text from slot 24+2i, so i = 1 uses slots 25 and 26, and i = 17 uses slots 57
        ' and 58. Kept records are packed from index 1, and LastRowIndex counts them.
        ReDim Records(17)
        LastRowIndex = 0
        _opacity = 0
        For RowIndex = 1 To 17 Step 1
            With Me
                CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(23 + RowIndex + RowIndex).V(0))
            End With
            If CurrentRow <= 0 Then
            Else
                RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                LastRowIndex = LastRowIndex + 1
                With Records(LastRowIndex)
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                    TitleText = Trim(_panelObjects(24 + RowIndex + RowIndex).V(0))
                    ' A non-numeric spacing becomes 0. _opacity sums the absolute spacings, so
                    ' texts "2" and "-3" give 2 + 3 = 5.
                    If IsNumeric(TitleText) Then
                        .Spacing = Math.Abs(CDbl(TitleText))
                    Else
                        Records(LastRowIndex).Spacing = 0
                    End If
                    _opacity = _opacity + Math.Abs(Records(LastRowIndex).Spacing)
                End With
            End If
        Next RowIndex

        ' When HasDates is set, the slot-20 date variable is appended as one more record, with its
        ' spacing read from slot 318.
        If Not HasDates = 0 Then
            With Me
                CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(20).V(0))
            End With
            If CurrentRow <= 0 Then
            Else
                RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                LastRowIndex = LastRowIndex + 1
                With Records(LastRowIndex)
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                    TitleText = Trim(_panelObjects(318).V(0))
                    If IsNumeric(TitleText) Then
                        .Spacing = Math.Abs(CDbl(TitleText))
                    Else
                        Records(LastRowIndex).Spacing = 0
                    End If
                    _opacity = _opacity + Math.Abs(Records(LastRowIndex).Spacing)
                End With
            End If
        End If
        ' A panel with no records at all stops here with a string-table message in _unitText.
        If LastRowIndex = 0 Then
            _unitText = StringTable.ReadString(1371876)
            Exit Sub
        End If
        _adjustmentMode = _panelObjects(304).V(0)
        ' Mode 0 reads only a display count. Mode 1 registers the slot-305 variable and keeps its
        ' position in _compCount. Mode 2 sizes _labelNames either from parsed criteria or from the
        ' last filled row of the slot-309 variable. Any other mode parses criteria text from slot
        ' 310.
        Select Case _adjustmentMode
            Case 0
                _displayCount = _panelObjects(84).V(0)

            Case 1
                With Me
                    CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(305).V(0))
                End With
                With _compNodeD
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                End With
                RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                _compCount = _hitIndex

            Case 2
                With Me
                    CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(306).V(0))
                End With
                With _compNodeB
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                End With
                _pageWidth = _panelObjects(307).V(0)
                If _pageWidth = 0 Then
                    _captionText = Trim(_panelObjects(308).V(0))
                    RecordFilter.ParseCriteriaSimple(_captionText, _itemCount, _cellTexts, _cellValues, _unitText)
                    If Len(_unitText) > 0 Then Exit Sub
                    ReDim _labelNames(_itemCount)
                Else
                    With Me
                        CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(309).V(0))
                    End With
                    With _primaryComp
                        .Columns = CurrentRow

                        .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                    End With
                    _tileSize = ProcDataHelpers.FindLastFilledRow(CurrentRow, _stackDepth)
                    ReDim _labelNames(_tileSize)

                End If

            Case Else
                _sourceName = Trim(_panelObjects(310).V(0))
                RecordFilter.ParseCriteriaSimple(_sourceName, _logLevel, _logTexts, _logValues, _unitText)
                If Len(_unitText) > 0 Then Exit Sub
        End Select

        ' Forty adjustment slots are scanned: variable at 199+2i, text at 200+2i, and padding at
        ' 399+2i. For example, i = 1 uses slots 201, 202 and 401, and i = 40 uses slots 279, 280
        ' and 479.
        ReDim _adjustments(40)
        _adjustmentSteps = 0
        For RowIndex = 1 To 40 Step 1
            With Me
                CurrentRow = SpecParser.ParseSingleIndex(0, _panelObjects(199 + RowIndex + RowIndex).V(0))
            End With
            If CurrentRow <= 0 Then
            Else
                TitleText = Trim(_panelObjects(200 + RowIndex + RowIndex).V(0))
                ' One string-table text is stripped from the adjustment text first. The presence
                ' of a second text then selects the branch: without it, a numeric text sets
                ' ScaleFactor with Precision 0 and Padding is read; with it, the marker is removed
                ' and Precision becomes 1.
                ListSamples.RemoveAllOccurrences(TitleText, StringTable.ReadString(383243))
                If InStr(TitleText, StringTable.ReadString(29421)) = 0 Then
                    RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                    _adjustmentSteps = _adjustmentSteps + 1

                    With _adjustments(_adjustmentSteps)
                        .Columns = CurrentRow

                        .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                        If IsNumeric(TitleText) Then
                            .ScaleFactor = TitleText
                            .Precision = 0
                        Else
                            .ScaleFactor = 0
                        End If
                        .Padding = _panelObjects(399 + RowIndex + RowIndex).V(0)
                    End With
                Else
                    ListSamples.RemoveAllOccurrences(TitleText, StringTable.ReadString(29421))
                    RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                    _adjustmentSteps = _adjustmentSteps + 1

                    With _adjustments(_adjustmentSteps)
                        .Columns = CurrentRow

                        .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                        .Precision = 1
                        If IsNumeric(TitleText) Then
                            .ScaleFactor = TitleText
                        Else
                            .ScaleFactor = 0
                        End If
                    End With
                End If

            End If
        Next RowIndex

        ' At least one adjustment must be kept, or the load ends with a string-table message.
        If _adjustmentSteps = 0 Then
            _unitText = StringTable.ReadString(1371975)
            Exit Sub
        End If
        ' Slot 81 holds a list of variable indexes, parsed into _pageSizes with _entryCount
        ' entries. Each entry is registered and stored in _compNodeList from index 1; a count of
        ' zero or less leaves _compNodeList as it was.
        SpecParser.ParseIndexList(0, _panelObjects(81).V(0), GlobalSettings.FirstRowIndex, _entryCount, _pageSizes, False, "")
        If _entryCount <= 0 Then
        Else
            ReDim _compNodeList(_entryCount)

            For RowIndex = 1 To _entryCount
                With _compNodeList(RowIndex)
                    CurrentRow = _pageSizes(RowIndex)
                    RecordFilter.AddVariableEntry(_hitIndex, CurrentRow, _lineWidth, _sortOrder, 2, _pivotValues)
                    .Columns = CurrentRow

                    .Footer = ProcDataHelpers.FormatValueLabel(_compFlags, 0, 0, CurrentRow)
                End With
            Next RowIndex
        End If

    End Sub

End Class
End Namespace
